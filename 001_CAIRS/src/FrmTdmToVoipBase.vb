' Collects the choices for converting a TDM phone record to a VoIP switch: target switch, new
' number, association set, and billing, equipment and facility options. LoadInitialData fills the
' switch and association-set lists from Transferer and seeds the number from the TDM button map.
' The Convert button validates the input and pushes the choices into Transferer, and
' LoadTransfererObject records them in ConversionData before the form closes with OK. Derived
' forms supply control naming and the phone-set lookup used when "existing set" is checked.
' Transferer must be assigned before LoadInitialData runs, because nearly every member
' dereferences it.
Imports Unique.Cairs
Imports Unique.DTO.Table.Switch
Imports Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
Imports Unique.Utilities
Imports Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.Alcatel
Imports Unique.Framework.TdmToVoipDAO

Public MustInherit Class FrmTdmToVoipBase
    Inherits CAIRSBaseForm

    ''' <summary>
    ''' Maps each switch name shown in cbxSwitchList back to its Guid. A repeated name overwrites
    ''' the earlier Guid, but the combo still gets both entries.
    ''' </summary>
    Friend m_SwitchNameToGuidList As New Dictionary(Of String, Guid)
    ''' <summary>
    ''' Holds a name-to-Guid entry for every association set loaded, including sets that are
    ''' filtered out of cbxAssocSet.
    ''' </summary>
    Friend m_AssocSetToGuidList As New Dictionary(Of String, Guid)
    ''' <summary>
    ''' Target switch type. An association set is listed only when its destination switch has this
    ''' type.
    ''' </summary>
    Dim m_ToSwitchType As SwitchType

    Friend Transferer As TdmToVoipBase
    ''' <summary>
    ''' HandleControlNaming runs after InitializeComponent, so overrides can already reach the
    ''' designer's controls.
    ''' </summary>
    Sub New(ByVal switchType As SwitchType)
        InitializeComponent()
        m_ToSwitchType = switchType
        HandleControlNaming()
        Me.Icon = My.Resources.Images.cairsdotnet
        Main.PositionToMainForm(Me, True)
    End Sub


    Private Sub btnCancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanc.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
        Exit Sub
    End Sub

    Public Property ConversionData As New TdmToVoipFormData

    ''' <summary>
    ''' Steps run in order: validation (which stores the trimmed number), flagging a changed number,
    ''' then building the billing data. Only when all succeed does the form set OK, load Transferer
    ''' and close; a billing failure leaves the form open.
    ''' </summary>
    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvert.Click
        If ValidateData() Then
            Dim billErrorMessage = String.Empty
            ' For example, a TDM primary of 1000 and a typed number of 1001 mark the conversion as
            ' a number change before billing is built.
            If Transferer.TdmData.PrimaryNumber <> Transferer.VoipData.NewVoipNumber Then
                Transferer.SetVoipNumberDifferentThanTdmNumber()
            End If
            If Not ValidateBillingData(billErrorMessage) Then
                Transferer.BillingErrorMessage = billErrorMessage
                MessageBox.Show(Transferer.BillingErrorMessage)
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK
                LoadTransfererObject()
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The checkbox flags are copied onto Transferer first, so BuildVoipBillingDataFromTdmRecord
    ''' sees the current choices. Any exception it raises becomes the ByRef message and a False
    ''' result.
    ''' </summary>
    Private Function ValidateBillingData(ByRef errorMsg As String) As Boolean
        Try
            With Transferer
                .CopyAccountingInfo = chxCopyBillingInfo.Checked
                .MoveEquipmentInfo = chxMoveEquipment.Checked
                .UpdateExistingSet = chxExistingSet.Checked
            End With
            Transferer.BuildVoipBillingDataFromTdmRecord()
            Return True
        Catch ex As Exception
            errorMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks switch, number and association set in that order, showing a message for the first one
    ''' missing. The number is written to VoipData only when all three pass.
    ''' </summary>
    Private Function ValidateData() As Boolean
        If Me.cbxSwitchList.SelectedIndex < 0 Then
            MessageBox.Show("Please select a VoIP switch to convert to.")
            Return False
        ElseIf txtNumber.Text.Trim = String.Empty Then
            MessageBox.Show("Please input a valid number to convert to.")
            Return False
        ElseIf Me.cbxAssocSet.SelectedIndex < 0 Then
            MessageBox.Show("Please select an Association Set to use during the conversion process.")
            Return False
        End If
        Transferer.VoipData.NewVoipNumber = txtNumber.Text.Trim
        Return True
    End Function


    ''' <summary>
    ''' A new switch invalidates the cached phone-set lookup. If "existing set" was checked,
    ''' unchecking it fires its handler, which re-enables the number fields.
    ''' </summary>
    Private Sub cbxSwitchList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxSwitchList.SelectedIndexChanged
        Dim switchName As String = Me.cbxSwitchList.SelectedItem.ToString
        SetVoipSwitchGuidByName(switchName)
        Me.m_NumberList = Nothing
        Me.chxExistingSet.Checked = False
    End Sub

    Private Sub SetVoipSwitchGuidByName(ByVal switchName As String)
        Transferer.VoipData.SwitchGuid = GuidHelper.ObjectToGuid(m_SwitchNameToGuidList(switchName))
    End Sub

    Private m_NeedsRevalidation As Boolean
    Private m_NumberList As Object
    ''' <summary>
    ''' Without a switch, the box is reset with its handler detached so the reset does not re-enter
    ''' this method. The lookup runs only when the box is checked and nothing is cached; a number or
    ''' switch change clears the cache.
    ''' </summary>
    Private Sub chxEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chxExistingSet.CheckedChanged
        If Me.cbxSwitchList.SelectedIndex < 0 Then
            MessageBox.Show("Please select a valid VoIP switch first.")
            RemoveHandler chxExistingSet.CheckedChanged, AddressOf chxEnabled_CheckedChanged
            Me.chxExistingSet.Checked = False
            AddHandler chxExistingSet.CheckedChanged, AddressOf chxEnabled_CheckedChanged
        Else
            Dim num As String = txtNumber.Text
            Dim switchName As String = Me.cbxSwitchList.SelectedItem.ToString()
            If Me.chxExistingSet.Checked And m_NumberList Is Nothing Then
                m_NumberList = GetPhoneSetsList(switchName, num)
                HandleNumberList(m_NumberList, switchName, num)
            End If

            EnableDisable_chxbxExistingSetControls()
        End If
    End Sub
    ''' <summary>
    ''' Unchecking also puts the TDM primary number back into txtNumber through
    ''' HandleCheckChangeDictionary.
    ''' </summary>
    Private Sub EnableDisable_chxbxExistingSetControls()
        If chxExistingSet.Checked Then
            lblVoipNumber.Enabled = False
            txtNumber.Enabled = False
            btnConvert.Text = "Convert to Existing Set"
        Else
            HandleCheckChangeDictionary()
            lblVoipNumber.Enabled = True
            txtNumber.Enabled = True
            btnConvert.Text = "Convert to New Set"
        End If
    End Sub
    Private Sub cbxDnList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Moving equipment is allowed only alongside copying billing, so clearing billing also clears
    ''' and locks equipment.
    ''' </summary>
    Private Sub chxBillingInfoChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chxCopyBillingInfo.CheckedChanged
        If chxCopyBillingInfo.Checked = True Then
            chxMoveEquipment.Enabled = True
        Else
            chxMoveEquipment.Checked = False
            chxMoveEquipment.Enabled = False
        End If
    End Sub


    Dim m_TdmSwitchGuid As Guid
    Friend DefaultNumber As String

    ''' <summary>
    ''' The primary number is button 0's DN, else button 1's, else an exception. Returns an empty
    ''' string on success, or a message when no association set matches; that early return skips the
    ''' billing checkbox toggle.
    ''' </summary>
    Friend Function LoadInitialData(ByVal tdmSwitchGuid As Guid, ByVal tdmSwitchName As String) As String
        m_TdmSwitchGuid = tdmSwitchGuid
        Dim Primary As String
        If Transferer.TdmData.ButtonNumberToDnDictionary.ContainsKey(0) Then
            Primary = Transferer.TdmData.ButtonNumberToDnDictionary(0)
        ElseIf Transferer.TdmData.ButtonNumberToDnDictionary.ContainsKey(1) Then
            Primary = Transferer.TdmData.ButtonNumberToDnDictionary(1)
        Else
            Throw New Exception("Primary Number was not found")
        End If

        With Transferer
            .TdmData.SwitchName = tdmSwitchName
        End With

        DefaultNumber = Primary
        txtNumber.Text = Primary

        chxCopyBillingInfo.CheckState = CheckState.Checked
        chxCopyFacilities.CheckState = CheckState.Checked

        ' The combo shows the names while the dictionary keeps their Guids for lookup on
        ' selection.
        For Each voipSwitch As DTOBasic In Transferer.SwitchList()
            m_SwitchNameToGuidList(voipSwitch.SwitchName) = voipSwitch.GUID
            cbxSwitchList.Items.Add(voipSwitch.SwitchName)
        Next

        Dim AssSet As Unique.Framework.TdmToVoipDAO.LoadActions.AssociationSetsAndSwitchTypes
        AssSet = Transferer.GetAllAssociationSets()
        Dim AssocSetSwitchType As Dictionary(Of Guid, SwitchType) = AssSet.AssSetSwitchTypesDict
        For Each assoc As Unique.DTO.Table.TDMToVoipAssociationMain.DTOBasic In AssSet.AssocMainList
            m_AssocSetToGuidList(assoc.AssociationSet) = assoc.GUID
            ' A set is listed only if it starts at this TDM switch and its target switch's type
            ' matches m_ToSwitchType. Item throws if the target Guid has no entry in the type
            ' dictionary.
            If assoc.FromSwitchGuid = m_TdmSwitchGuid AndAlso AssocSetSwitchType.Item(assoc.ToSwitchGuid) = m_ToSwitchType Then cbxAssocSet.Items.Add(assoc.AssociationSet)
        Next

        If cbxAssocSet.Items.Count <= 0 Then
            Return "There are no Association Sets configured for this switch.  Please contact Northwind Telephony Group if you need assistance setting these up."
        End If

        ToggleBillingCheckboxesIfNecessary()
        Return ""
    End Function

    ''' <summary>
    ''' Called from the Convert button after validation has required a switch and an association
    ''' set.
    ''' </summary>
    Friend Sub LoadTransfererObject()
        With Transferer
            .VoipData.NewVoipNumber = txtNumber.Text.Trim

            .UpdateAssignmentRecord = chxCopyFacilities.Checked

            Dim assocSetGUID As Guid
            If cbxAssocSet.SelectedIndex > -1 Then
                assocSetGUID = m_AssocSetToGuidList(cbxAssocSet.SelectedItem.ToString)

                ' Both item lists are loaded by the selected set's Guid, resolved from the
                ' displayed name.
                .AssocSet.AssociationItems = TdmToVoipBase.LoadItemsByAssociationSet(assocSetGUID)
                .AssocSet.SpreadsheetLookupItems = TdmToVoipBase.LoadSpreadSheetItemsByAssociationSet(assocSetGUID)
            Else
                .AssocSet = Nothing
            End If
        End With

        'Record selections for possible errors and conversion tracking
        With ConversionData
            .FromSwitch = Transferer.TdmData.SwitchName
            .FromNumber = DefaultNumber
            .ToSwitchName = Me.cbxSwitchList.SelectedItem.ToString()
            .ToSwitchNumber = txtNumber.Text.Trim
            .AssociationSet = Me.cbxAssocSet.SelectedItem.ToString()
            .UpdateExistingSet = chxExistingSet.Checked
            .MoveFacilitiesinfo = chxCopyFacilities.Checked
            .CopyBillingInfo = chxCopyBillingInfo.Checked
            .MoveEquipmentInfo = chxMoveEquipment.Checked
        End With

    End Sub
    ''' <summary>
    ''' Uses the same button 0, then button 1, precedence as LoadInitialData.
    ''' </summary>
    Friend Sub HandleCheckChangeDictionary()
        If Transferer.TdmData.ButtonNumberToDnDictionary.ContainsKey(0) Then
            txtNumber.Text = Transferer.TdmData.ButtonNumberToDnDictionary(0)
        ElseIf Transferer.TdmData.ButtonNumberToDnDictionary.ContainsKey(1) Then
            txtNumber.Text = Transferer.TdmData.ButtonNumberToDnDictionary(1)
        Else
            Throw New Exception("Primary Number was not found")
        End If
    End Sub

    ''' <summary>
    ''' Resets to the default number and unchecks "existing set". If the box was checked, that fires
    ''' its handler and re-enables the number fields before the billing checkboxes are re-evaluated.
    ''' </summary>
    Friend Sub DoNoCountDnList(ByVal switchName As String, ByVal number As String)
        MessageBox.Show(String.Format("Number {0} was not found in the '{1}' switch.{2}" & _
                            "If you feel this is an error, please run a Switch Sync on the '{3}' switch prior" & _
                            " to converting anything to it.", number, switchName, vbNewLine, switchName))
        txtNumber.Text = DefaultNumber
        chxExistingSet.Checked = False
        ToggleBillingCheckboxesIfNecessary()
    End Sub

    ''' <summary>
    ''' Lets the user pick one of several matching sets; the picked DN and Guid go into VoipData.
    ''' </summary>
    Friend Sub DoMultipleSameDn(ByVal list As Object)
        Dim dlg As New FrmDupExistingSets(list)
        dlg.ShowDialog()
        Transferer.VoipData.NewVoipNumber = dlg.SelectedDn
        Transferer.VoipData.ExistingMainGuid = dlg.SelectedGuid
    End Sub

    ''' <summary>
    ''' Any edit invalidates the cached lookup, so the next check of "existing set" queries again.
    ''' </summary>
    Private Sub txtNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.TextChanged
        Me.m_NumberList = Nothing
    End Sub

    ''' <summary>
    ''' Runs once the textbox passes validation, after the user leaves it, rather than on each
    ''' keystroke.
    ''' </summary>
    Private Sub txtNumber_Confirm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Validated
        ToggleBillingCheckboxesIfNecessary()
    End Sub

    ''' <summary>
    ''' Keeping the original number forces billing and equipment on and locks them. For example,
    ''' with default 1000, " 1000 " trims to 1000 and locks. A different number only unlocks them
    ''' and leaves their states unchanged.
    ''' </summary>
    Private Sub ToggleBillingCheckboxesIfNecessary()
        If txtNumber.Text.Trim = DefaultNumber Then
            chxCopyBillingInfo.Checked = True
            chxMoveEquipment.Checked = True
            chxMoveEquipment.Enabled = False
            chxCopyBillingInfo.Enabled = False
        Else
            chxMoveEquipment.Enabled = True
            chxCopyBillingInfo.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the phone sets matching the number on the named switch; the result is cached in
    ''' m_NumberList and passed to HandleNumberList.
    ''' </summary>
    Friend MustOverride Function GetPhoneSetsList(ByVal switchName As String, ByVal number As String) As Object
    Friend MustOverride Sub HandleNumberList(ByVal list As Object, ByVal switchName As String, ByVal number As String)
    Friend MustOverride Sub HandleControlNaming()
End Class
