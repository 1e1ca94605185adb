' Loads every switch type linked to one set type and keeps one clsSetTypeSwitchAssignment per
' link. Two dictionaries, keyed by the switch type's integer value, map it to its name and to its
' link GUID. The list request runs at construction when the set type GUID is set, or otherwise on
' the first CreateNewAssignment. CreateNewAssignment asks the user for a switch type, rejects one
' already linked, and builds a new assignment that inserts its record at once.
Imports Unique.Utilities
Imports Unique.CAIRS.Common

Public Class clsSetTypeSwitchTypeAssignments
    Private SetTypeGUID As Guid
    Friend dtSwitchAssignments As DataTable
    Friend dicAssociatedSwitchTypes As New Dictionary(Of Integer, String)
    Friend dicAssociatedSwithGUIDS As New Dictionary(Of Integer, Guid)
    Friend SwitchAssociations As New List(Of clsSetTypeSwitchAssignment)
    Private ms_SwitchType As ModelState
    Private m_AssignmentCount As Integer

    ''' <summary>
    ''' The getter reports the list size. The setter writes a field nothing here reads, so setting
    ''' it does not change the value returned.
    ''' </summary>
    Public Property AssignmentCount As Integer
        Get
            Return SwitchAssociations.Count
        End Get
        Set(value As Integer)
            m_AssignmentCount = value
        End Set
    End Property


    ''' <summary>
    ''' With Guid.Empty no request is made and the collections stay empty.
    ''' </summary>
    Public Sub New(ByVal p_SetTypeGUID As Guid)
        SetTypeGUID = p_SetTypeGUID
        If SetTypeGUID = Nothing Then
            AssignmentCount = 0
            SwitchAssociations.Clear()
        Else
            GetSwitchAssignments()
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the dialog is cancelled or the switch type is already linked. Otherwise
    ''' the assignment constructor inserts the new link, and it is added to the list and the name
    ''' dictionary.
    ''' </summary>
    Public Function CreateNewAssignment(ByVal p_SetTypeGUID As Guid) As clsSetTypeSwitchAssignment
        SetTypeGUID = p_SetTypeGUID
        If ms_SwitchType Is Nothing Then
            GetSwitchAssignments()
        End If

        Dim ds As DataSet = ms_SwitchType.HashTable("DataSet")
        Dim oSwitchAssignSchema As New Schema.SetTypeBySwitchType
        ' The choices come from the drop-down table that the LIST reply carries alongside the
        ' links, so the list request must have run first.
        Dim dtSwitchType As DataTable = ds.Tables(Display.Properties.DropDownTableName(oSwitchAssignSchema.Fn(Schema.SetTypeBySwitchType.Fields.SwitchType)))
        Dim dlgAssigment As New FrmAddSwitchToSet(dtSwitchType)
        dlgAssigment.ShowDialog()
        If dlgAssigment.DialogResult = Windows.Forms.DialogResult.Cancel Then
            dlgAssigment.Close()
            dlgAssigment.Dispose()
            Return Nothing
        End If

        Dim assignedSwitchType As Unique.DTO.Table.Switch.SwitchType = dlgAssigment.SwitchType
        dlgAssigment.Dispose()

        ' The enum converts to its integer value for the lookup, the same key
        ' SetUpDictionaryTables uses.
        If dicAssociatedSwitchTypes.ContainsKey(assignedSwitchType) Then
            DisplayMessage.ShowMessage("Switch type is already assigned to this set.  Can not do it twice.")
            Return Nothing
        End If

        Dim switchAssignment As New clsSetTypeSwitchAssignment(SetTypeGUID, assignedSwitchType)
        SwitchAssociations.Add(switchAssignment)
        dicAssociatedSwitchTypes.Add(CInt(assignedSwitchType), assignedSwitchType.ToString)
        Return switchAssignment
    End Function

    Private Sub GetSwitchAssignments()
        'Get switch assignments
        ms_SwitchType = New ModelState("SetTypeBySwitchType.LIST")
        ms_SwitchType.HashTable.Add("GUID", SetTypeGUID)
        Try
            WinController.TransferControl(ms_SwitchType)
        Catch ex As Exception
            Throw New UniqueException("Bad return from modelstate processing. " & CStr(ms_SwitchType.LogAction))
        End Try
        Dim ds As DataSet = ms_SwitchType.HashTable("DataSet")
        dtSwitchAssignments = ds.Tables(0)
        SetUpDictionaryTables(dtSwitchAssignments)
        CreateExistingSwitchAssignments()

    End Sub

    Private Function GetAssignmentCount() As Integer
        Return dtSwitchAssignments.Rows.Count
    End Function

    ''' <summary>
    ''' Dictionary.Add throws when two rows share a switch type, so each switch type is expected at
    ''' most once per set type.
    ''' </summary>
    Private Sub SetUpDictionaryTables(ByVal p_dtSwitchType As DataTable)
        Dim oSwitchAssign As New Schema.SetTypeBySwitchType
        dicAssociatedSwitchTypes.Clear()
        dicAssociatedSwithGUIDS.Clear()
        If p_dtSwitchType.Rows.Count > 0 Then

            For Each dr As DataRow In p_dtSwitchType.Rows
                Dim switchType As Unique.DTO.Table.Switch.SwitchType = dr(oSwitchAssign.Fn(Schema.SetTypeBySwitchType.Fields.SwitchType))
                Dim switchTypeName As String = switchType.ToString

                Dim switchId As Integer = switchType

                Dim switchtypeGUID As Guid = dr(oSwitchAssign.Fn(Schema.SetTypeBySwitchType.Fields.GUID))

                dicAssociatedSwitchTypes.Add(switchId, switchTypeName)
                dicAssociatedSwithGUIDS.Add(switchId, switchtypeGUID)

            Next


        End If

    End Sub

    ''' <summary>
    ''' Each new assignment loads its own link and virtual buttons, so this sends one request per
    ''' linked switch type. The link GUID is passed first, matching the loading constructor.
    ''' </summary>
    Private Sub CreateExistingSwitchAssignments()

        For Each item As KeyValuePair(Of Integer, String) In dicAssociatedSwitchTypes
            Dim switchTypeName As String = item.Key & "_VirtualButtons"
            Dim switchTypeGUID As Guid = dicAssociatedSwithGUIDS(item.Key)
            Dim switchAssignments As New clsSetTypeSwitchAssignment(switchTypeGUID, SetTypeGUID)
            SwitchAssociations.Add(switchAssignments)

        Next

    End Sub

End Class
