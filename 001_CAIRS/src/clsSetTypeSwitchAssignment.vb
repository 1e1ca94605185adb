' Holds one link between a set type and a switch type, together with that link's virtual buttons,
' kept as two DataSets that callers edit. One constructor loads an existing link by its GUID in a
' single multi-action request. The other inserts a new link row at once and then lists the virtual
' buttons for it. Both then fill the Friend DataSets and take the display name from the switch
' type in the first row. Save checks every live virtual button against the physical buttons before
' sending UPDATEs, and DeleteAssignment removes the buttons and the link in one request.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.Framework

Public Class clsSetTypeSwitchAssignment
    Friend SetTypeGUID As Guid
    ''' <summary>
    ''' Holds the GUID of the SetTypeBySwitchType link row, not of a switch type; virtual buttons
    ''' are listed by this value.
    ''' </summary>
    Friend SwitchTypeGUID As Guid
    Private SwitchType As Unique.DTO.Table.Switch.SwitchType
    Private Set_Protocol As String
    Private Set_Version As String
    Private ExpansionModuleGUID As Guid
    Private Expansion_Module_Count As Integer
    Private msSwitchType As ModelState
    Private msVirtualButtons As ModelState
    Friend dsSetTypeSwitchAssignment As DataSet
    Friend dsVirtualButtons As DataSet
    Private m_SwitchTypeName As String
    Public ReadOnly Property SwitchTypeName As String
        Get
            Return m_SwitchTypeName

        End Get

    End Property


    ''' <summary>
    ''' Loads an existing link. The link GUID comes first here, the reverse of the other
    ''' constructor's argument order.
    ''' </summary>
    Public Sub New(ByVal p_SwitchGUID As Guid, ByVal p_SetTypeGUID As Guid)
        SetTypeGUID = p_SetTypeGUID
        SwitchTypeGUID = p_SwitchGUID
        Me.GetSwitchAssignmentInfo()
        LoadFriendlyDataSets()
    End Sub

    ''' <summary>
    ''' Creates a new link for the given switch type; the record is inserted during construction,
    ''' not at Save.
    ''' </summary>
    Public Sub New(ByVal p_setTypeGUID As Guid, ByVal p_SwitchType As Unique.DTO.Table.Switch.SwitchType)
        SetTypeGUID = p_setTypeGUID
        SwitchTypeGUID = Guid.NewGuid
        SwitchType = p_SwitchType
        Me.CreateNewAssignment()
        LoadFriendlyDataSets()
    End Sub

    ''' <summary>
    ''' Three requests run in sequence. INSERT.BEGIN returns the empty table, the filled row is sent
    ''' back with INSERT on the same ModelState, and a LIST fetches the virtual buttons for the new
    ''' link GUID. Each failure is rethrown as a plain Exception carrying the inner message.
    ''' </summary>
    Public Sub CreateNewAssignment()

        msSwitchType = New ModelState("SetTypeBySwitchType.INSERT.BEGIN")
        Try
            WinController.TransferControl(msSwitchType)

        Catch ex As Exception

            Throw New Exception("Error creating switch assignment information. " & ex.Message)

        End Try
        dsSetTypeSwitchAssignment = msSwitchType.HashTable("DataSet")
        Dim dt As DataTable = dsSetTypeSwitchAssignment.Tables(0)
        Dim dr As DataRow = dt.NewRow
        dr(Schema.SetTypeBySwitchType.Fields.SetTypeGUID.ToString) = SetTypeGUID

        ' A second fresh GUID replaces the one set in the constructor. This one is the key written
        ' to the row and used for the button list.
        SwitchTypeGUID = Guid.NewGuid()
        dr(Schema.SetTypeBySwitchType.Fields.GUID.ToString) = SwitchTypeGUID

        dr(Schema.SetTypeBySwitchType.Fields.SwitchType.ToString) = SwitchType

        dt.Rows.Add(dr)

        msSwitchType.ActionKey = "SetTypeBySwitchType.INSERT"
        Try
            WinController.TransferControl(msSwitchType)
        Catch ex As Exception
            Throw New Exception("Insert of SetType by SwitchType record failed. " & ex.Message)
        End Try


        msVirtualButtons = New ModelState("SetTypeVirtualButton.LIST")
        msVirtualButtons.HashTable.Add("GUID", SwitchTypeGUID)
        Try
            WinController.TransferControl(msVirtualButtons)
        Catch ex As Exception
            Throw New Exception("Cannot initiate virtual button table." & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' SELECT and LIST go out in one request. Afterwards each field is replaced by the sub-state
    ''' found by action key in the reply, which is the one holding the returned DataSet.
    ''' </summary>
    Private Sub GetSwitchAssignmentInfo()
        Dim MultiModelState As ModelState = New ModelState("Maintenance.PerformMultipleActions")
        msSwitchType = New ModelState("SetTypeBySwitchType.SELECT")
        msSwitchType.HashTable.Add("GUID", SwitchTypeGUID)
        MultiModelState.ModelList.Add(msSwitchType)

        msVirtualButtons = New ModelState("SetTypeVirtualButton.LIST")
        msVirtualButtons.HashTable.Add("GUID", SwitchTypeGUID)
        MultiModelState.ModelList.Add(msVirtualButtons)

        Try
            WinController.TransferControl(MultiModelState)

        Catch ex As Exception

            Throw New Exception("Error getting switch assignment information. " & ex.Message)

        End Try
        msSwitchType = MultiModelState.GetInternalModelStateByActionKey("SetTypeBySwitchType.SELECT")
        msVirtualButtons = MultiModelState.GetInternalModelStateByActionKey("SetTypeVirtualButton.LIST")

    End Sub

    ''' <summary>
    ''' Needs at least one row in the link table. The switch type becomes the name through enum
    ''' ToString, so a defined member gives its name and an undefined value gives its number.
    ''' </summary>
    Private Sub LoadFriendlyDataSets()


        dsSetTypeSwitchAssignment = msSwitchType.HashTable("DataSet")
        Dim dt As DataTable = dsSetTypeSwitchAssignment.Tables(0)
        Dim oSetType As New Schema.SetTypeBySwitchType
        Dim p_SwitchType As Unique.DTO.Table.Switch.SwitchType = dt.Rows(0)(oSetType.Fn(Schema.SetTypeBySwitchType.Fields.SwitchType))
        m_SwitchTypeName = p_SwitchType.ToString()

        dsVirtualButtons = msVirtualButtons.HashTable("DataSet")


    End Sub

    ''' <summary>
    ''' Returns False when validation fails and True when the request ran with no sub-state
    ''' exception. Any request or sub-state error is thrown as an ApplicationException wrapping the
    ''' cause.
    ''' </summary>
    Public Function Save(ByVal allButtons As clsPhysicalButtons) As Boolean
        Dim MultiModelState As ModelState = New ModelState("Maintenance.PerformMultipleActions")
        msSwitchType.ActionKey = "SetTypeBySwitchType.UPDATE"

        MultiModelState.ModelList.Add(msSwitchType)
        msVirtualButtons.ActionKey = "SetTypeVirtualButton.UPDATE"

        If msVirtualButtons.HashTable.Contains("DataTable") Then

            msVirtualButtons.HashTable.Remove("DataTable")

        End If

        MultiModelState.ModelList.Add(msVirtualButtons)

        ' Validation runs after the action keys are switched to UPDATE, so a False result leaves
        ' them set to UPDATE without sending anything.
        If Not ValidateVirtualButtons(allButtons) Then Return False

        Try

            WinController.TransferControl(MultiModelState)

            ' A return from TransferControl is not taken as success on its own. Each sub-state's
            ' Exception is checked, and the first one found is thrown and then wrapped again by
            ' the outer handler.
            For Each m As Unique.Utilities.ModelState In MultiModelState.ModelList

                If Not m.Exception Is Nothing Then
                    Throw New ApplicationException("Failed to perform action, " & m.ActionKey, m.Exception)
                End If

            Next

        Catch ex As Exception

            Throw New ApplicationException("Error updating switch assignment information.", ex)

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Stops at the first row that fails and shows one message. Each live row needs a physical
    ''' button GUID other than Guid.Empty, a type for that button from allButtons, and a virtual
    ''' button type equal to it. For example, physical type 2 with virtual type 3 fails.
    ''' </summary>
    Private Function ValidateVirtualButtons(ByVal allButtons As clsPhysicalButtons) As Boolean
        Dim oSetTypeVirtualButtonSchema As New Unique.DTO.Table.SetTypeVirtualButton.SchemaName
        Dim _dt As DataTable = ModelStateUtil.GetDataTableFromModelState(msVirtualButtons)
        For Each dr As DataRow In _dt.Rows

            ' Fields of a deleted row can't be read through the default row version, and such a
            ' row is being removed anyway.
            If dr.RowState = DataRowState.Deleted Then Continue For

            Dim virtualButtonNumber = dr(oSetTypeVirtualButtonSchema.FnVirtualButtonNumber)?.ToString()
            Dim physicalButtonGUID = GuidHelper.ObjectToGuid(dr(oSetTypeVirtualButtonSchema.FnSetTypeButtonGUID))

            If physicalButtonGUID = Nothing Then
                DisplayMessage.ShowMessage("No physical button selected for virtual button, " & virtualButtonNumber)
                Return False
            End If

            Dim physicalButtonType As Byte? = allButtons.GetButtonType(physicalButtonGUID)

            If Not physicalButtonType.HasValue Then
                DisplayMessage.ShowMessage("No physical button type found for virtual button, " & virtualButtonNumber)
                Return False
            End If

            Dim virtualButtonType As Byte? = _
               ConvHelper.TryByte(dr(oSetTypeVirtualButtonSchema.FnButtonType))

            ' Nullable.Equals treats two Nothings as equal, but the physical type always has a
            ' value here. A virtual type that TryByte returns as Nothing therefore never matches.
            If Not Nullable.Equals(physicalButtonType, virtualButtonType) Then
                Dim physicalButtonTypeString As String = _
                    Switches.Model.SetTypeButtonModel.TryGetButtonType(physicalButtonType, False)?.Caption

                Dim virtualButtonTypeString As String = _
                    Switches.Model.SetTypeButtonModel.TryGetButtonType(virtualButtonType, False)?.Caption

                DisplayMessage.ShowMessage(String.Format("Physical button type, {0}, and virtual button type, {1}, " &
                                                         "do not match for virtual button, ", _
                                                         physicalButtonTypeString, virtualButtonTypeString) &
                                                         virtualButtonNumber & ".  The physical and virtual button type must match.")
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Reads the link GUID from the first row and sends one request. In it, a DELETE of the virtual
    ''' buttons listed by that GUID is queued ahead of the DELETE of the link row. The local
    ''' DataSets are left unchanged.
    ''' </summary>
    Public Sub DeleteAssignment()
        Dim MultiModelState As ModelState = New ModelState("Maintenance.PerformMultipleActions")
        Dim dt As DataTable = dsSetTypeSwitchAssignment.Tables(0)
        Dim oSetTypeSwitchAssignmentSchema As New Schema.SetTypeBySwitchType

        Dim setTypeBySwitchTypeGUID As Guid = dt.Rows(0)(oSetTypeSwitchAssignmentSchema.Fn(Schema.SetTypeBySwitchType.Fields.GUID))
        msVirtualButtons.ActionKey = "SetTypeVirtualButton.DELETE"
        msVirtualButtons.HashTable("GUID") = setTypeBySwitchTypeGUID
        MultiModelState.ModelList.Add(msVirtualButtons)

        Dim msStwitchAssignmentDataTable As New ModelState("SetTypeBySwitchType.DELETE")

        msStwitchAssignmentDataTable.HashTable.Add("GUID", setTypeBySwitchTypeGUID)
        MultiModelState.ModelList.Add(msStwitchAssignmentDataTable)

        Try

            WinController.TransferControl(MultiModelState)

        Catch ex As Exception

            Throw New Exception("Can not delete the Switch Type Assignment. " & ex.Message)

        End Try

    End Sub

End Class
