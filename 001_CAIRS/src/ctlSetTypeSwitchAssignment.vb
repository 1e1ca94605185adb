' A user control for building and editing the virtual button rows of one switch-type assignment
' within a set type. The constructor takes the virtual-button and assignment datasets and the set
' type definition from the objects passed in. SetupForm then fills the type and quantity dropdowns
' and binds the grid to the virtual-button dataset, so rows typed into the grid and rows generated
' in code land in the same table. The create handler adds rows group by group for each physical
' button of the chosen type, using a slot array to hand out virtual button numbers. Save commits
' pending grid edits and passes the dataset back to the assignment object.
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table.SetTypeButton
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.DAO
Partial Public Class ctlSetTypeSwitchAssignment

    Private m_SetGUID As Guid
    Private m_SetTypeBySwitchTypeGUID As Guid
    Private m_dsVirtualButtons As DataSet
    ''' <summary>
    ''' This is the SetTypeVirtualButton table of m_dsVirtualButtons, set in SetupForm; because the
    ''' grid is bound to the same dataset, rows added here appear in the grid.
    ''' </summary>
    Private m_dtVirtualButtons As DataTable
    ''' <summary>
    ''' Supplies the count of free buttons per type and the physical button rows that generated
    ''' virtual rows are linked to.
    ''' </summary>
    Private m_allButtons As clsPhysicalButtons
    Private m_dsSwitchAssignment As DataSet
    Private m_drSwitchAssignment As DataRow
    Private m_SwitchAssignment As clsSetTypeSwitchAssignment
    ''' <summary>
    ''' Declared WithEvents so the AfterRowInsert handler below fires for the grid inside grdSwitch;
    ''' assigned in SetupForm.
    ''' </summary>
    Private WithEvents ugSwitch As UltraGrid
    ''' <summary>
    ''' First table of the set type definition; only its first row is read, and only when it has
    ''' rows.
    ''' </summary>
    Private m_dtSetTypeDefinition As DataTable

    Public Sub New(ByVal SwitchAssignment As clsSetTypeSwitchAssignment, ByVal p_allButtons As clsPhysicalButtons, ByVal SetTypeDefinition As clsSetTypeDefinition)

        ' This call is required by the designer.
        Me.InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_allButtons = p_allButtons
        m_dsVirtualButtons = SwitchAssignment.dsVirtualButtons
        m_dsSwitchAssignment = SwitchAssignment.dsSetTypeSwitchAssignment
        m_SetGUID = SwitchAssignment.SetTypeGUID
        m_SetTypeBySwitchTypeGUID = SwitchAssignment.SwitchTypeGUID
        m_SwitchAssignment = SwitchAssignment
        m_dtSetTypeDefinition = SetTypeDefinition.dsSetTypeDefinition.Tables(0)
        ' Must run after the fields above are set, since SetupForm reads m_dsVirtualButtons and
        ' m_dsSwitchAssignment.
        Me.SetupForm()

    End Sub

    Public ReadOnly Property dsVirtualButton() As DataSet
        Get
            ' Returns the same dataset instance the grid is bound to, so it reflects grid edits
            ' once they are committed.
            Return m_dsVirtualButtons
        End Get
    End Property

    ''' <summary>
    ''' sets up inital dropdowns in this control, initializes the grid by virtual buttons
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetupForm()
        Dim dt As New DataTable
        dt.Columns.Add("Value", GetType(String))

        ' Only types with VirtualAllowed are offered, and the combo holds the caption text, which
        ' the create handler maps back with TryGetButtonType.
        Dim btnTypes = Unique.Framework.Switches.Model.SetTypeButtonModel.List

        For Each btnType In btnTypes
            If Not btnType.VirtualAllowed Then Continue For
            dt.Rows.Add(btnType.Caption)
        Next

        Me.cboButtonType.DataSource = dt
        Me.cboButtonType.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cboButtonType.DropDownStyle = UltraComboStyle.DropDownList

        'get series of numbers from 1 to 100 to use for drop down
        Dim arr(100) As Integer
        ' arr(100) has 101 elements and index 0 stays 0, so the list runs from 0 to 100; a choice
        ' of 0 is rejected by the create handler.
        For i = 1 To 100
            arr(i) = i
        Next
        Me.cboButtonQty.DataSource = arr
        Me.cboButtonQty.DropDownStyle = UltraComboStyle.DropDownList
        Me.cboButtonQty.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007

        'initialize datatable for virtual buttons
        m_dtVirtualButtons = m_dsVirtualButtons.Tables("SetTypeVirtualButton")

        Me.ugSwitch = Me.grdSwitch.UltraGrid
        ' The fixed add row lets users insert rows by hand, which raises AfterRowInsert to fill
        ' the keys.
        Me.grdSwitch.UltraGrid.Rows.Band.Override.AllowAddNew = AllowAddNew.FixedAddRowOnTop
        Me.grdSwitch.InitControl(m_dsVirtualButtons, True, 0, True)

        Me.amcSetTypeBySwitchType.Initialize(m_dsSwitchAssignment, 0, False)

    End Sub

    Public Sub DeleteAssignment()
        'signals to this class to delete the assignments associated with this virtual button type
        m_SwitchAssignment.DeleteAssignment()
    End Sub

    Public Function Save() As Boolean

        'saves the virtual button records into the vb dataset
        Me.grdSwitch.UltraGrid.UpdateData()
        ' UpdateData on the line above commits the active cell edit into the dataset before it is
        ' handed over; the return value is whatever the assignment's Save reports.
        m_SwitchAssignment.dsVirtualButtons = Me.dsVirtualButton
        If m_SwitchAssignment.Save(m_allButtons) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' add button assignments to the list of virtual buttons based on buttontype
    ''' </summary>
    Private Sub btnCreateBtnAssignments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateBtnAssignments.Click

        ' CInt of an empty value yields 0, so a missing quantity is caught by this check as well.
        If CInt(Me.cboButtonQty.Value) <= 0 Then
            DisplayMessage.ShowMessage("You must enter a button quantity", MsgBoxStyle.OkOnly, Nothing)
            Me.cboButtonQty.Focus()
            Exit Sub
        End If

        If Me.cboButtonType.Value Is Nothing Then
            DisplayMessage.ShowMessage("You must select a button type", MsgBoxStyle.OkOnly, Nothing)
            Me.cboButtonType.Focus()
            Exit Sub
        End If

        'get button count by selected button type     
        Dim cbt As ButtonType

        'dtsettypedefinitions
        Dim MinSPPs As Integer = 0
        Dim MaxSPPs As Integer = 0
        Dim MinMultiSwitch As Integer = 0
        Dim MaxMultiSwitch As Integer = 0
        Dim maxBtnQty As Integer = 0

        If m_dtSetTypeDefinition.Rows.Count > 0 Then
            Dim stt As New SetType
            MinSPPs = CInt(m_dtSetTypeDefinition.Rows(0)(stt.Fn(SetType.Fields.MinButtons, False)))
            MaxSPPs = CInt(m_dtSetTypeDefinition.Rows(0)(stt.Fn(SetType.Fields.MaxButtons, False)))
            MinMultiSwitch = CInt(m_dtSetTypeDefinition.Rows(0)(stt.Fn(SetType.Fields.MinMultiSwitch, False)))
            MaxMultiSwitch = CInt(m_dtSetTypeDefinition.Rows(0)(stt.Fn(SetType.Fields.MaxMultiSwitch, False)))
        End If

        Dim numSwitches As Integer = 0
        Dim arrSwitches() As DataRow
        Dim arrClusters() As Integer

        Dim selBtnType As Unique.Framework.Switches.Model.SetTypeButtonModel
        ' Maps the selected caption back to its model; failure stops with a message.
        selBtnType = Unique.Framework.Switches.Model.SetTypeButtonModel.TryGetButtonType(CStr(cboButtonType.Value))
        If selBtnType Is Nothing Then
            DisplayMessage.ShowMessage("Button type not found.  Unable to assign.", MsgBoxStyle.OkOnly, Nothing)
            Exit Sub
        End If

        Dim numFreeBtns As Integer = m_allButtons.GetButtonTypeCount(selBtnType, True)
        ' No free buttons of this type means nothing can be generated, and the handler leaves
        ' without a message.
        If numFreeBtns = 0 Then
            Exit Sub
        End If
        ' Ceiling of quantity over free buttons, giving how many groups are needed: 10 requested
        ' with 4 free gives Int(9/4)+1 = 3, and 8 gives Int(7/4)+1 = 2.
        numSwitches = CInt(Int((CInt(cboButtonQty.Value) - 1) / numFreeBtns) + 1)     'this logic determines the number of switches to add

        'end logic to determine SPPs
        cbt = selBtnType.ButtonType

        'get total count of buttons created
        maxBtnQty = numFreeBtns

        ' A blank beginning number defaults to 1.
        If Trim(txtBeginningNumber.Text) = "" Then
            txtBeginningNumber.Text = "1"
        End If

        Dim UgHelper As New ControlUtilities.WinGridUtility.UltraGridHelper

        'get unfilled rows by cluster
        Dim arrayOfRowIndexes As List(Of String) = New List(Of String)
        ' Collects grid rows whose Button_Type text matches this type's enum name; if they already
        ' reach the requested quantity, nothing is added.
        For rowIndex As Integer = 0 To Me.grdSwitch.UltraGrid.Rows.Count - 1
            Dim row As UltraGridRow = Me.grdSwitch.UltraGrid.Rows(rowIndex)
            Dim cellVal As String = row.Cells(SetTypeVirtualButton.Fields.Button_Type.ToString).Text
            If cellVal = cbt.ToString Then
                arrayOfRowIndexes.Add(row.Cells(SetTypeVirtualButton.Fields.Virtual_Button_Number.ToString).Value.ToString)
            End If
        Next


        If arrayOfRowIndexes.Count >= CInt(cboButtonQty.Value) Then
            Exit Sub
        End If

        'initialize array to track virtual button numbers
        'get all physical buttons for selected switchtype
        arrSwitches = m_allButtons.GetPhysicalButtonRowsByButtonType(cbt)

        'array of integers to represent how many numbers used for a particular button designation.
        ReDim arrClusters(CInt(cboButtonQty.Value))
        'load current virt btns by virtbtnnumber(start with so we know when a number has already been used)
        LoadVirtBtnNumbers(arrClusters, m_dtVirtualButtons, cbt)

        ' arrClusters has quantity+1 slots, and slots 1..quantity each stand for one number;
        ' LoadVirtBtnNumbers has marked one slot per existing row of this type, so a marked last
        ' slot means the quantity is reached.
        Dim refTbl As New SetTypeVirtualButton
        Dim beginningNumber As Integer = CInt(txtBeginningNumber.Text)

        ' Only Added (unsaved) rows of this type, filtered by the enum's byte value and sorted by
        ' virtual button number; the group of the last one plus 1 is where generation resumes,
        ' otherwise it starts at group 0.
        Dim dvDeletedRows As New DataView(m_dtVirtualButtons, SetTypeVirtualButton.Fields.Button_Type.ToString & "=" & CStr(CByte(cbt)), SetTypeVirtualButton.Fields.Virtual_Button_Number.ToString, DataViewRowState.Added)
        Dim startNum As Integer = 0
        If dvDeletedRows.Count > 0 Then
            startNum = 1 + CInt(dvDeletedRows.Item(dvDeletedRows.Count - 1).Row(refTbl.Fn(SetTypeVirtualButton.Fields.Group_Number, False)))
        End If

        Dim maxExceeded As Boolean = False
        ' For each group number, every physical button of the type not already in that group gets
        ' one new row.
        For SwitchInc As Integer = startNum To numSwitches
            ' maxExceeded is set inside the inner loop, so the message is shown at the top of the
            ' following group iteration, which then stops.
            If maxExceeded Then
                DisplayMessage.ShowMessage("Total " & CStr(cboButtonType.Value) & " Groups does not allow beyond groups of " & maxBtnQty & " in Set Type Pane.", MsgBoxStyle.OkOnly, Nothing)
                Exit For
            End If
            For Each drSwitch As DataRow In arrSwitches
                If rowNotinVirtualTable(drSwitch, m_dtVirtualButtons, SwitchInc) Then
                    'only add virtual button record for those not already in the virtBtn table
                    If arrClusters(arrClusters.Length - 1) = 1 Then
                        Exit For
                    End If
                    ' Group numbers are capped at the number of free buttons of the type.
                    If SwitchInc > maxBtnQty Then
                        'exit if number of switches is > maxspps
                        maxExceeded = True
                        Exit For
                    End If
                    'for collocated switches, get beginning switch or beginning button sequence
                    'for next available button starting with first section if numbering is done by sections
                    If chkContinuous.Checked Then
                        ' In continuous mode the next number follows the last row of the table by
                        ' position, whatever its type; if that row is deleted, the previous
                        ' beginningNumber is kept.
                        If m_dtVirtualButtons.Rows.Count > 0 Then
                            If m_dtVirtualButtons.Rows(m_dtVirtualButtons.Rows.Count - 1).RowState <> DataRowState.Deleted Then
                                beginningNumber = 1 + CInt(m_dtVirtualButtons.Rows(m_dtVirtualButtons.Rows.Count - 1)(refTbl.Fn(SetTypeVirtualButton.Fields.Virtual_Button_Number, False)))
                            End If

                        End If
                    End If
                    'get next btnsequence available from arrCluster array
                    Dim btnseq As Integer = GetNextVirtualBtnNumber(arrClusters, beginningNumber)
                    'add virtbtnrecord
                    Dim drVirtBtn As DataRow = m_dtVirtualButtons.NewRow
                    ' Group_Number ties together the rows made in one pass of the outer loop;
                    ' adding the row to the bound table shows it in the grid.
                    drVirtBtn(SetTypeVirtualButton.Fields.GUID.ToString) = Guid.NewGuid
                    drVirtBtn(SetTypeVirtualButton.Fields.Button_Type.ToString) = cbt
                    drVirtBtn(SetTypeVirtualButton.Fields.Virtual_Button_Number.ToString) = btnseq
                    drVirtBtn(SetTypeVirtualButton.Fields.SetTypeButtonGUID.ToString) = drSwitch(SetTypeButton.Fields.GUID.ToString)
                    drVirtBtn(SetTypeVirtualButton.Fields.Group_Number.ToString) = SwitchInc
                    drVirtBtn(SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID.ToString) = m_SetTypeBySwitchTypeGUID
                    m_dtVirtualButtons.Rows.Add(drVirtBtn)
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Returns True unless a non-deleted row refers to the same physical button with the same group
    ''' number; the same button in another group still counts as absent, and an empty table returns
    ''' True.
    ''' </summary>
    Private Function rowNotinVirtualTable(ByVal drPhysicalBtn As DataRow, ByVal dtVirtButtons As DataTable, ByVal groupNum As Integer) As Boolean
        Dim pBtnID As Guid = CType(drPhysicalBtn(SetTypeButton.Fields.GUID.ToString), Guid)
        'look in virtual table for button ID.  If exists, return false
        Dim bolNotInVirtTable As Boolean = True
        For Each vbtn As DataRow In dtVirtButtons.Rows
            If vbtn.RowState <> DataRowState.Deleted Then
                ' The button GUID is read from the column at ordinal 1, not by name.
                If pBtnID = CType(vbtn(1), Guid) Then
                    'already in table, check if it's the same group number.  Return false if it is
                    If groupNum = CInt(vbtn(SetTypeVirtualButton.Fields.Group_Number.ToString)) Then
                        bolNotInVirtTable = False
                        Exit For
                    Else
                        'different group number
                        bolNotInVirtTable = True
                    End If
                End If
            End If
        Next
        Return bolNotInVirtTable
    End Function
    ''' <summary>
    ''' Marks the first free slot i and returns its number; outside continuous mode that is i +
    ''' beginningNumber - 1, which the 0 and 1 branches also produce. With slots 1-2 marked and
    ''' beginningNumber 5, slot 3 gives 7. If every slot is marked, 0 is returned.
    ''' </summary>
    Private Function GetNextVirtualBtnNumber(ByRef virtBtnNumbers() As Integer, ByVal beginningNumber As Integer) As Integer
        Dim nextAvailableNumber As Integer = 0
        Dim tempNum As Integer = 0
        For i As Integer = 1 To virtBtnNumbers.Length - 1
            If chkContinuous.Checked Then
                'ignore beginning number, initialize number by index for this button type
                tempNum = i
            Else
                'set temp num by beginning number and index
                If beginningNumber = 0 Then
                    tempNum = i - 1
                ElseIf beginningNumber = 1 Then
                    tempNum = i
                Else
                    tempNum = i + (beginningNumber - 1)
                End If
            End If
            If virtBtnNumbers(i) = 0 Then
                nextAvailableNumber = tempNum
                virtBtnNumbers(i) = 1
                nextAvailableNumber = tempNum
                Exit For
            End If
        Next
        ' Continuous mode returns the caller's beginningNumber, but a slot was still consumed
        ' above, so the quota count stays correct.
        If chkContinuous.Checked Then
            nextAvailableNumber = beginningNumber
        End If
        Return nextAvailableNumber
    End Function

    ''' <summary>
    ''' Marks slots by the count of existing rows of the selected type in table order, not by their
    ''' stored numbers: 3 such rows mark slots 1 to 3.
    ''' </summary>
    Private Sub LoadVirtBtnNumbers(ByRef virtBtnNumbers() As Integer, ByVal dtVirtBtns As DataTable, ByVal selBtnType As ButtonType)
        Dim iNum As Integer = 0
        For Each row As DataRow In dtVirtBtns.Rows
            If row.RowState <> DataRowState.Deleted Then

                If CByte(selBtnType) = CByte(row(SetTypeVirtualButton.Fields.Button_Type.ToString)) Then

                    iNum += 1
                    If virtBtnNumbers(iNum) = 0 Then
                        virtBtnNumbers(iNum) = 1
                    Else
                        Dim btnnum As Integer = CInt(row(SetTypeVirtualButton.Fields.Virtual_Button_Number.ToString))
                        ' Reached only when a slot is already marked; the message shows the row's
                        ' stored number.
                        DisplayMessage.ShowMessage("Error, " & btnnum & " number used twice", MsgBoxStyle.OkOnly, Nothing)
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub ugSwitch_AfterRowInsert(ByVal sender As Object, ByVal e As RowEventArgs) Handles ugSwitch.AfterRowInsert
        ' Rows typed into the grid get a fresh GUID and this assignment's key; the other fields
        ' come from the user.
        e.Row.Cells(SetTypeVirtualButton.Fields.GUID.ToString).Value = Guid.NewGuid
        e.Row.Cells(SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID.ToString).Value = m_SetTypeBySwitchTypeGUID
    End Sub

    Private Sub txtBeginningNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBeginningNumber.TextChanged
        ' Clearing the text raises TextChanged again, and the empty value passes without a
        ' message.
        If Not IsNumeric(txtBeginningNumber.Text) AndAlso txtBeginningNumber.Text <> String.Empty Then
            DisplayMessage.ShowMessage("You must enter a numeric value.  Typically the numbers used are 0 and 1.", MsgBoxStyle.Information, Nothing)
            txtBeginningNumber.Text = ""
        End If
    End Sub

    Private Sub chkContinuous_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkContinuous.CheckedChanged
        ' Continuous numbering derives numbers from the last row, so the beginning number box is
        ' disabled.
        If chkContinuous.Checked Then
            txtBeginningNumber.Enabled = False
        Else
            txtBeginningNumber.Enabled = True
        End If
    End Sub
End Class
