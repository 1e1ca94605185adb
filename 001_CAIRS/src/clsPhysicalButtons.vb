' Keeps a table of physical buttons in a shared DataSet in step with the ctlButton controls shown
' on a PictureBox, which acts as a layout editor. The constructor takes the DataSet's first table
' and builds one control per non-deleted row; later methods find the controls by scanning the
' PictureBox's Controls. Rubber-band or single selection fills btnCollection, and the align, size
' and spacing methods then move only the buttons in that list. AddButton creates a control and a
' matching row, and SaveButtonPropsToDataset copies control geometry back into the rows.
' DeleteButton marks the row deleted, renumbers the remaining buttons of that type and removes the
' control, while HasChanges and the events report edits to the host.
Option Explicit On
Imports System.Collections.Generic
Imports System.Linq
Imports Microsoft.ExceptionMessageBox
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.API.Utility
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Framework.Switches.Model

Public Class clsPhysicalButtons
    ''' <summary>
    ''' The DataSet comes from the caller by reference, so rows added, edited or deleted here are
    ''' seen by whoever owns it.
    ''' </summary>
    Friend ds_Buttons As DataSet
    Friend dt_Buttons As DataTable
    ''' <summary>
    ''' Set only by ButtonClicked, so it holds the last button clicked, not necessarily a selected
    ''' one.
    ''' </summary>
    Friend m_ActiveButton As ctlButton
    ''' <summary>
    ''' Set by add, delete, click and resize, and never cleared in this class; loading buttons
    ''' leaves it False.
    ''' </summary>
    Friend HasChanges As Boolean = False
    Private m_SetGUID As Guid
    Private m_PictureBox As PictureBox

    ''' <summary>
    ''' The current selection, in the order of the PictureBox's Controls when filled by
    ''' MultiButtonSelect; the first entry is the anchor that the align and size methods copy from.
    ''' </summary>
    Public btnCollection As List(Of ctlButton) = New List(Of ctlButton)
    ''' <summary>
    ''' DeleteButton refuses to delete any button whose GUID is a key here; the Int32 values are not
    ''' read in this class.
    ''' </summary>
    Public dicVirtualButtons As New Dictionary(Of Guid, Int32)

    Public Event ButtonsChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ButtonSelected(ByVal m_activeButton As ctlButton)
    Public Event ButtonCreated()

    Public Sub New(ByVal p_SetGUID As Guid, ByRef p_dsButtons As DataSet, ByVal p_PicBox As PictureBox)
        m_PictureBox = p_PicBox
        m_SetGUID = p_SetGUID
        ds_Buttons = p_dsButtons
        'Set dt_Buttons from dataset (SetTypeButton)
        dt_Buttons = ds_Buttons.Tables(0)
        LoadButtons()

    End Sub
    ''' <summary>
    ''' Linear scan of the non-deleted rows by GUID; gives Nothing when no live row has that GUID.
    ''' </summary>
    Friend Function GetButtonType(ByVal physicalButtonGuid As Guid) As Byte?
        Dim stb As New SetTypeButton
        For Each dtRow As DataRow In Me.dt_Buttons.Rows
            If CType(dtRow, DataRow).RowState = DataRowState.Deleted Then Continue For
            Dim guid As Guid = GuidHelper.ObjectToGuid(dtRow("GUID"))
            If Not guid = physicalButtonGuid Then Continue For
            Return ConvHelper.TryByte(dtRow(stb.Fn(SetTypeButton.Fields.Button_Type, False)))
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Recounts the whole table on every call, so the result already reflects rows just added or
    ''' deleted; a type with no live rows yields 0, with an optional message box.
    ''' </summary>
    Friend Function GetButtonTypeCount(ByVal buttonType As SetTypeButtonModel, ByVal showErrorIfMissing As Boolean) As Int32
        Dim dicButtonTypeCount = CountPhysicalButtons()
        Dim refCount As ReferenceValue(Of Int32) = Nothing
        If Not dicButtonTypeCount.TryGetValue(buttonType.ButtonType, refCount) Then
            If showErrorIfMissing Then
                DisplayMessage.ShowMessage("There are no physical buttons of type, " + buttonType.Caption + ".  Please add" +
                    " one or more physical buttons of this type to the set before proceeding.", MsgBoxStyle.OkOnly, Nothing)
            End If

            Return 0
        End If

        Return refCount.Value
    End Function
    Friend Function GetPhysicalButtonRowsByButtonType(ByVal buttonType As Unique.DTO.Table.SetTypeButton.ButtonType) As DataRow()
        ' Builds a filter such as "Button_Type=2" from the enum's numeric value; DataTable.Select
        ' with only a filter returns current rows, so deleted rows are left out.
        Dim resultRows As DataRow() = Me.dt_Buttons.Select(SetTypeButton.Fields.Button_Type.ToString & "=" & CStr(CByte(buttonType)))

        Return resultRows
    End Function
    ''' <summary>
    ''' Counts live rows per button type; for rows of types A, A, B the result is A→2, B→1.
    ''' </summary>
    Friend Function CountPhysicalButtons() As Dictionary(Of Unique.DTO.Table.SetTypeButton.ButtonType, ReferenceValue(Of Int32))
        Dim dicResult As New Dictionary(Of Unique.DTO.Table.SetTypeButton.ButtonType, ReferenceValue(Of Int32))

        For Each dtRow As DataRow In Me.dt_Buttons.Rows
            If CType(dtRow, DataRow).RowState = DataRowState.Deleted Then Continue For

            Dim buttonType As Unique.DTO.Table.SetTypeButton.ButtonType = CType(dtRow(SetTypeButton.Fields.Button_Type.ToString), Unique.DTO.Table.SetTypeButton.ButtonType)
            Dim _ref As ReferenceValue(Of Int32) = Nothing
            ' ReferenceValue is stored once per type and then incremented in place, so the
            ' dictionary entry does not need to be written back on each row.
            If Not dicResult.TryGetValue(buttonType, _ref) Then
                _ref = New ReferenceValue(Of Int32)
                dicResult(buttonType) = _ref
            End If
            _ref.Value += 1
        Next

        Return dicResult
    End Function


    ''' <summary>
    ''' Selects only buttons wholly inside the rectangle: with left 10 and right 100, a button at X
    ''' 20 with width 90 ends at 110 and is skipped. The list is rebuilt, but buttons outside the
    ''' rectangle keep whatever Selected state they already had.
    ''' </summary>
    Friend Sub MultiButtonSelect(ByVal top As Integer, ByVal left As Integer, ByVal bottom As Integer, ByVal right As Integer)
        Me.btnCollection.Clear()

        'Loop through the controls in the Picturebox
        For setControl As Integer = 0 To m_PictureBox.Controls.Count - 1
            Dim cntrl As Control = m_PictureBox.Controls(setControl)
            'Make sure each cntrl is of type ctlButton
            If TypeOf cntrl Is ctlButton Then
                Dim ctlBtn As ctlButton = cntrl
                'If the button is wholly contained within the selection (rubber band) rectangle
                'coordinates sent to sub, then add this button to the button collection
                Dim thisbutton As Point = ctlBtn.Location
                If thisbutton.X >= left AndAlso
                        thisbutton.Y >= top AndAlso
                            thisbutton.X + ctlBtn.Width <= right AndAlso
                                thisbutton.Y + ctlBtn.Height <= bottom Then

                    'Select this button
                    ctlBtn.Selected = True
                    'Add this button to the button collection
                    btnCollection.Add(ctlBtn)
                    'refresh display
                    ctlBtn.Invalidate()

                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Turns a size and top-left point into edges: location (5,10), height 40 and width 60 give top
    ''' 10, left 5, bottom 50, right 65.
    ''' </summary>
    Friend Sub MultiButtonSelect(height As Int32, width As Int32, location As Point)
        MultiButtonSelect(location.Y, location.X, location.Y + height, location.X + width)
    End Sub

    ''' <summary>
    ''' Clears the list and every highlight first, so afterwards exactly this one button is
    ''' selected.
    ''' </summary>
    Friend Sub SelectSingleButton(ByVal whichButton As ctlButton)
        btnCollection.Clear()
        DeselectAllButtons()
        whichButton.Selected = True
        btnCollection.Add(whichButton)
        whichButton.Invalidate()
    End Sub
    ''' <summary>
    ''' The first button's X becomes the shared left edge, and each later button keeps its own Y;
    ''' with zero or one selected button nothing moves.
    ''' </summary>
    Friend Sub AlignLeft()
        Dim btnleft As Nullable(Of Integer)
        For Each b As ctlButton In btnCollection
            If btnleft IsNot Nothing Then
                b.Location = New Point(btnleft, b.Location.Y)
            Else
                btnleft = b.Location.X
            End If
        Next
    End Sub
    ''' <summary>
    ''' Aligns right edges to the first button's X + Width: a first button at X 50, width 100 gives
    ''' edge 150, so a 40-wide button moves to X 110.
    ''' </summary>
    Friend Sub AlignRight()
        Dim btnRight As Nullable(Of Integer)
        For Each b As ctlButton In btnCollection
            If Not btnRight Is Nothing Then
                b.Location = New Point(btnRight - b.Width, b.Location.Y)
            Else
                btnRight = b.Location.X + b.Width
            End If
        Next
    End Sub
    ''' <summary>
    ''' Every later button takes the first button's width and height; the first button is the
    ''' reference and is not changed.
    ''' </summary>
    Friend Sub MakeSameSize()
        Dim btnSize As Nullable(Of Size)
        For Each b As ctlButton In btnCollection
            If Not btnSize Is Nothing Then
                b.Size = New Size(btnSize.Value.Width, btnSize.Value.Height)
            Else
                btnSize = b.Size
            End If
        Next
    End Sub
    ''' <summary>
    ''' Keeps the first button's top fixed and lays out the others in list order with equal gaps, so
    ''' it assumes the list runs top to bottom.
    ''' </summary>
    Friend Sub MakeVerticalSpacingEqual()
        Dim buttonCount As Integer = btnCollection.Count
        If Not buttonCount > 1 Then Exit Sub

        Dim firstButton As ctlButton = btnCollection.First
        Dim lastButton As ctlButton = btnCollection.Last

        #Region "Get Info"
        Dim tallestButtonSum As Integer = 0
        For Each b As ctlButton In btnCollection
            ' The last button's height is left out, because only the space between the first top
            ' and the last top is shared out.
            If b Is lastButton Then Continue For
            tallestButtonSum += b.Height
        Next
        Dim btnTop As Integer = firstButton.Top
        Dim lastBtnTop As Integer = lastButton.Top
        Dim lastBtnHeight As Integer = lastButton.Height
        #End Region

        ' get the total vertical space available after subtracting
        ' the height of all of the buttons and divide by the included buttons
        ' (minus 1 because we want the spaces between buttons, and
        ' there is 1 less space than number of buttons)
        Dim verticalMarginSum As Integer = lastBtnTop - btnTop - tallestButtonSum
        ' With three buttons, first top 0, heights 20 and 20 and last top 100: 100 − 0 − 40 = 60,
        ' split into 2 gaps of 30, so the tops become 0, 50, 100. A negative sum is clamped to 0,
        ' which stacks the buttons edge to edge.
        Dim verticalMarginEach As Integer = Math.Max(verticalMarginSum \ (buttonCount - 1), 0)
        Dim buttonBottom As Nullable(Of Integer)
        For Each b As ctlButton In btnCollection
            If buttonBottom IsNot Nothing Then
                ' The last button is also repositioned, so integer division can move it: with a
                ' last top of 101 the gap is still 30 and the last button ends up at 100.
                b.Top = buttonBottom + verticalMarginEach
            End If
            buttonBottom = b.Top + b.Height
        Next
    End Sub
    ''' <summary>
    ''' Only clears highlights on the controls; btnCollection is left unchanged, so callers that
    ''' need an empty list clear it themselves.
    ''' </summary>
    Friend Sub DeselectAllButtons()
        For setControl As Integer = 0 To m_PictureBox.Controls.Count - 1

            Dim cntrl As Control = m_PictureBox.Controls(setControl)
            If TypeOf cntrl Is ctlButton Then
                Dim ctlBtn As ctlButton = cntrl
                ctlBtn.Selected = False
                ctlBtn.Invalidate()
            End If

        Next
    End Sub
    ''' <summary>
    ''' Creates one control per live row without touching HasChanges or adding rows. Each button
    ''' gets the same click and resize handlers as in AddButton, plus DeleteButton as its delete
    ''' callback.
    ''' </summary>
    Private Sub LoadButtons()
        Dim stb As New SetTypeButton

        For Each dtRow As DataRow In Me.dt_Buttons.Rows
            If CType(dtRow, DataRow).RowState = DataRowState.Deleted Then Continue For

            ' Type, colour and alignment go through IsItDBNull, while number, size and position
            ' are converted directly with CStr and CInt.
            Dim nBType As Int32 = IsItDBNull.GetInteger(dtRow(stb.Fn(SetTypeButton.Fields.Button_Type, False)))
            Dim strName As String = CStr(dtRow(stb.Fn(SetTypeButton.Fields.Physical_Button_Number, False)))
            Dim nWidth As Int32 = CInt(dtRow(stb.Fn(SetTypeButton.Fields.Width, False)))
            Dim nHeight As Int32 = CInt(dtRow(stb.Fn(SetTypeButton.Fields.Height, False)))
            Dim nForeColor As Int32 = IsItDBNull.GetInteger(dtRow(stb.Fn(SetTypeButton.Fields.Text_Color, False)))
            Dim nTextAlign As Int32 = IsItDBNull.GetInteger(dtRow(stb.Fn(SetTypeButton.Fields.Text_Alignment, False)))
            ' A stored alignment of 0 is replaced by 32 before the control is built.
            If nTextAlign = 0 Then
                nTextAlign = 32
            End If
            Dim newLocation As New Point(CInt(dtRow(stb.Fn(SetTypeButton.Fields.LeftPosition, False))), CInt(dtRow(stb.Fn(SetTypeButton.Fields.TopPosition, False))))
            Dim buttonGUID As Guid = CType(dtRow(stb.Fn(SetTypeButton.Fields.GUID, False)), Guid)
            Dim newButton As New ctlButton(strName, nBType, nWidth, nHeight, nTextAlign, nForeColor, newLocation, m_PictureBox, AddressOf DeleteButton, buttonGUID)
            newButton.CanResize = True
            AddHandler newButton.Click, AddressOf ButtonClicked
            AddHandler newButton.ButtonSizeChanged, AddressOf ButtonSizeChanged
            newButton.Show()

        Next

    End Sub
    ''' <summary>
    ''' Checks the type limit before anything is created, so a refused type throws UniqueException
    ''' and adds neither a control nor a row.
    ''' </summary>
    Friend Function AddButton(ByVal p_btnType As Byte, ByVal p_width As Integer, ByVal p_height As Integer, ByVal p_location As Point) As ctlButton
        'not allowed to add more than one manual control in a set type
        Dim buttonType As SetTypeButtonModel = SetTypeButtonModel.TryGetButtonType(p_btnType, True)
        If Not btnTypeAllowed(buttonType) Then
            Throw New Unique.Utilities.UniqueException("Can not create a second button of this type.")
        End If

        ' The number is worked out before the new row is added, so the count used does not include
        ' this button.
        Dim btnName As String = GetButtonNumber(p_btnType)
        ' New buttons start with alignment 1 and colour 1 and a fresh GUID, which is also written
        ' to the row and later links the row and the control.
        Dim newButton As New ctlButton(btnName, p_btnType, p_width, p_height, 1, 1, p_location, m_PictureBox, AddressOf DeleteButton, Guid.NewGuid())
        newButton.CanResize = True
        AddHandler newButton.Click, AddressOf ButtonClicked
        AddHandler newButton.ButtonSizeChanged, AddressOf ButtonSizeChanged
        newButton.Show()

        AddNewButtonToDataTable(newButton)
        Me.HasChanges = True

        Return newButton
    End Function

    ''' <summary>
    ''' Reports a caption only when every selected button in the list has the same type; Selected is
    ''' checked as well as list membership.
    ''' </summary>
    Friend Function ResolveSelectedButtonTypeText() As String


        If btnCollection Is Nothing Then Return "(No buttons selected)"


        Dim types As New HashSet(Of Int32)
        For Each btn As ctlButton In btnCollection
            If btn.Selected Then
                types.Add(btn.Type)
            End If
        Next

        If Not types.Any Then Return "(No buttons selected)"
        If types.Count > 1 Then Return "(Multiple button types selected)"

        Dim result As SetTypeButtonModel = SetTypeButtonModel.TryGetButtonType(types.First, False)
        If result Is Nothing Then Return "(Unknown button type selected)"

        Return "Selected Button Type: " + result.Caption

    End Function
    ''' <summary>
    ''' Copies the control's current state into a new row for this set; the colour is stored as a
    ''' Win32 integer through ColorTranslator.
    ''' </summary>
    Private Sub AddNewButtonToDataTable(ByVal p_button As ctlButton)
        Dim stb As New SetTypeButton
        Dim dr As DataRow = dt_Buttons.NewRow
        Dim p As Point = p_button.Location

        dr(stb.Fn(SetTypeButton.Fields.Width, False)) = p_button.Width
        dr(stb.Fn(SetTypeButton.Fields.Height, False)) = p_button.Height
        dr(stb.Fn(SetTypeButton.Fields.Text_Alignment, False)) = p_button.TextAlign
        dr(stb.Fn(SetTypeButton.Fields.Text_Color, False)) = ColorTranslator.ToWin32(p_button.ForeColor)
        dr(stb.Fn(SetTypeButton.Fields.Physical_Button_Number, False)) = p_button.Name
        dr(stb.Fn(SetTypeButton.Fields.Button_Type, False)) = p_button.Type
        dr(stb.Fn(SetTypeButton.Fields.TopPosition, False)) = p.Y
        dr(stb.Fn(SetTypeButton.Fields.LeftPosition, False)) = p.X
        dr(stb.Fn(SetTypeButton.Fields.SetTypeGUID, False)) = m_SetGUID
        dr(stb.Fn(SetTypeButton.Fields.GUID, False)) = p_button.ButtonGuid
        Me.dt_Buttons.Rows.Add(dr)


    End Sub
    ''' <summary>
    ''' Matches each control to its row by button type and number, not by GUID, so two controls with
    ''' the same type and number would both update the first matching row.
    ''' </summary>
    Friend Sub SaveButtonPropsToDataset()
        Dim stb As New SetTypeButton
        Dim ms As New ModelState("SetTypeButton.SELECT")

        Dim dtSetTypeButtons As DataTable = ds_Buttons.Tables(stb.TableName)


        'Loop through the controls in the picturebox
        For Ct As Integer = 0 To Me.m_PictureBox.Controls.Count - 1
            ' Compares full type names, so only controls whose exact type is ctlButton are saved;
            ' subclasses would not match, unlike the TypeOf checks elsewhere.
            If m_PictureBox.Controls(Ct).GetType().ToString.Equals(GetType(ctlButton).ToString) Then
                Dim cntrl As ctlButton = CType(Me.m_PictureBox.Controls(Ct), ctlButton)
                Dim nType As Int32
                Dim nName As Int32
                'Find the corresponding button in the datatable
                Dim stbNew As New SetTypeButton
                For Each dtRow As DataRow In dtSetTypeButtons.Rows
                    If CType(dtRow, DataRow).RowState <> DataRowState.Deleted Then
                        nType = CInt(CType(dtRow, DataRow)(stbNew.Fn(SetTypeButton.Fields.Button_Type, False)))
                        ' nType and nName keep the previous row's values when the current row is
                        ' deleted; the RowState test in the match condition stops such a row from
                        ' being updated.
                        nName = CInt(CType(dtRow, DataRow)(stbNew.Fn(SetTypeButton.Fields.Physical_Button_Number, False)))
                    End If
                    'Update properties in the datatable
                    'Match Name & Type to Cntrl
                    If nType = cntrl.Type AndAlso nName = CInt(cntrl.Name) AndAlso
                        CType(dtRow, DataRow).RowState <> DataRowState.Deleted Then
                        Dim bLoc As Point = cntrl.Location
                        dtRow(stbNew.Fn(SetTypeButton.Fields.Width, False)) = cntrl.Width
                        dtRow(stbNew.Fn(SetTypeButton.Fields.Height, False)) = cntrl.Height
                        dtRow(stbNew.Fn(SetTypeButton.Fields.Text_Alignment, False)) = cntrl.TextAlign
                        dtRow(stbNew.Fn(SetTypeButton.Fields.Text_Color, False)) = ColorTranslator.ToWin32(cntrl.ForeColor)
                        dtRow(stbNew.Fn(SetTypeButton.Fields.TopPosition, False)) = bLoc.Y
                        dtRow(stbNew.Fn(SetTypeButton.Fields.LeftPosition, False)) = bLoc.X
                        dtRow(stbNew.Fn(SetTypeButton.Fields.SetTypeGUID, False)) = m_SetGUID
                        ' A DBNull GUID cell gives an empty string, so rows without a GUID get a
                        ' new one here.
                        If dtRow(stbNew.Fn(SetTypeButton.Fields.GUID, False)).ToString.Length = 0 Then
                            dtRow(stbNew.Fn(SetTypeButton.Fields.GUID, False)) = Guid.NewGuid()
                        End If
                        ' Stops at the first matching row, so each control updates at most one
                        ' row.
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs when a button asks to be deleted through the delegate passed at creation. A button
    ''' listed in dicVirtualButtons is refused before anything changes.
    ''' </summary>
    Private Sub DeleteButton(ByVal buttonGUID As Guid)


        Dim btnGuid As Guid = buttonGUID
        If dicVirtualButtons.ContainsKey(btnGuid) Then
            DisplayMessage.ShowMessage("Button is assigned on 1 or more switch types, can not be deleted without removing those assignments.", MsgBoxStyle.OkOnly, Nothing)
            Return
        End If

        'mark delete in dataset
        For i As Integer = ds_Buttons.Tables("SetTypeButton").Rows.Count - 1 To 0 Step -1
            If Not ds_Buttons.Tables("SetTypeButton").Rows(i).RowState = DataRowState.Deleted Then
                If btnGuid = CType(ds_Buttons.Tables("SetTypeButton").Rows(i).Item(SetTypeButton.Fields.GUID.ToString), Guid) Then
                    Dim delType As Integer = CInt(ds_Buttons.Tables("SetTypeButton").Rows(i).Item(SetTypeButton.Fields.Button_Type.ToString))
                    Dim delName As String = CStr(ds_Buttons.Tables("SetTypeButton").Rows(i).Item(SetTypeButton.Fields.Physical_Button_Number.ToString))
                    ds_Buttons.Tables("SetTypeButton").Rows(i).Delete()
                    ' Renumbering runs after the row is deleted, so the removed button itself is
                    ' skipped when the higher numbers are shifted down.
                    RenumberButtons(delType, delName)
                    Exit For
                End If
            End If
        Next

        For i As Integer = m_PictureBox.Controls.Count - 1 To 0 Step -1
            If TypeOf m_PictureBox.Controls(i) Is ctlButton Then
                Dim tmpBtn As ctlButton = CType(m_PictureBox.Controls(i), ctlButton)
                If tmpBtn.ButtonGuid = btnGuid Then
                    m_PictureBox.Controls.RemoveAt(i)
                    ' Unhooking the handlers and dropping the button from the selection stops the
                    ' disposed control from raising events or being moved by the align methods.
                    RemoveHandler tmpBtn.Click, AddressOf ButtonClicked
                    RemoveHandler tmpBtn.ButtonSizeChanged, AddressOf ButtonSizeChanged
                    btnCollection.Remove(tmpBtn)
                    tmpBtn.Dispose()
                    Exit For
                End If
            End If
        Next


        ' Both the flag and the event are set after any call that passes the assignment check,
        ' even if no row or control matched the GUID.
        HasChanges = True
        RaiseEvent ButtonsChanged(Me, System.EventArgs.Empty)
    End Sub
    ''' <summary>
    ''' A plain click also sets HasChanges, since clicking is how a button is picked for editing in
    ''' the host.
    ''' </summary>
    Private Sub ButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim btn As ctlButton = CType(sender, ctlButton)
        Me.m_ActiveButton = btn

        Me.HasChanges = True
        RaiseEvent ButtonSelected(Me.m_ActiveButton)
    End Sub
    Private Sub ButtonSizeChanged(ByVal size As Size)
        Me.HasChanges = True
    End Sub
    ''' <summary>
    ''' A type may be added when it has no live buttons yet, or at any count when its model allows
    ''' virtual buttons.
    ''' </summary>
    Private Function btnTypeAllowed(ByVal p_btnType As SetTypeButtonModel) As Boolean
        'Returns false if button type is not allowed

        Dim nCount As Integer = GetButtonTypeCount(p_btnType, False)

        If nCount = 0 Then
            Return True 'if the button type count is 0, nothing is stopping this addition

        ElseIf p_btnType.VirtualAllowed Then
            Return True 'then the button type is allowed to have more than 1 button

        Else
            Return False 'if the button cannot be added, it is not allowed to add it!

        End If

    End Function

    ''' <summary>
    ''' Types that allow several buttons are numbered from the live count, so three existing buttons
    ''' give "4"; every other type is always "0".
    ''' </summary>
    Private Function GetButtonNumber(ByVal p_btnType As Unique.DTO.Table.SetTypeButton.ButtonType) As String
        Dim btnName As String = ""
        Dim buttonType As SetTypeButtonModel = SetTypeButtonModel.TryGetButtonType(CByte(p_btnType), True)
        If buttonType.VirtualAllowed Then
            Dim nCount As Integer = GetButtonTypeCount(buttonType, False)
            btnName = CStr(nCount + 1)
        Else
            btnName = "0"
        End If
        Return btnName
    End Function

    ''' <summary>
    ''' Closes the gap left by a deleted number: deleting 2 from buttons 1, 2, 3 and 4 of one type
    ''' renumbers 3→2 and 4→3. The rows change first and the controls second, linked by GUID.
    ''' </summary>
    Private Sub RenumberButtons(ByVal p_btnType As Integer, ByVal p_btnName As String)
        Dim intBtnName As Integer = p_btnName
        'Renumber all buttons with number higher than the one passed of same type

        'first update datatable to reference the new numbers
        Dim oldNameToGuid As New Dictionary(Of Guid, String)  'make a copy to make sure we can rename the correct button (increments should happen all the same)
        For Each dtRow As DataRow In Me.dt_Buttons.Rows
            If CType(dtRow, DataRow).RowState <> DataRowState.Deleted Then
                Dim nName As Integer = dtRow(SetTypeButton.Fields.Physical_Button_Number.ToString)
                Dim nType As Integer = dtRow(SetTypeButton.Fields.Button_Type)
                Dim btnGuid As Guid = dtRow(SetTypeButton.Fields.GUID)
                ' Only buttons of the deleted button's type and with a higher number move; other
                ' types keep their numbers.
                If nName > intBtnName AndAlso nType = p_btnType Then
                    Dim strname As String = nName - 1
                    dtRow(SetTypeButton.Fields.Physical_Button_Number.ToString) = strname
                    oldNameToGuid.Add(btnGuid, strname)
                End If
            End If
        Next

        'Then update the shown buttons on screen
        For Ct As Integer = m_PictureBox.Controls.Count - 1 To 0 Step -1
            If TypeOf m_PictureBox.Controls(Ct) Is ctlButton Then
                Dim btn As ctlButton = CType(m_PictureBox.Controls(Ct), ctlButton)
                ' Controls are found by GUID instead of by old name, so two buttons briefly
                ' sharing a number during renumbering cannot be confused.
                If oldNameToGuid.ContainsKey(btn.ButtonGuid) Then
                    btn.Name = oldNameToGuid(btn.ButtonGuid)
                    btn.Invalidate()
                    btn.Refresh()
                End If
            End If
        Next

    End Sub


End Class
