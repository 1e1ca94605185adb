''' <summary>
''' User control that shows one work center's data elements in a grid under a banner label. The
''' banner's colours, the status text and whether the grid is enabled all come from the work
''' center's status. It raises events so the host can react to edits, clicks and remove requests.
''' </summary>
Public Class WorkCenterFieldControl
    Public Enum JoinType
        empty = 0
        NewTimeFrame = 1
        SameTimeFrame = 2
    End Enum
    ''' <summary>
    ''' Raised from AfterRowUpdate with the grid's own sender and row args, so it fires once a row's
    ''' edits are committed rather than on every keystroke.
    ''' </summary>
    Public Event CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs)
    ''' <summary>
    ''' Raised when either the control body or the banner label is clicked, carrying the work
    ''' center's ControlKeyGUID and TitleText.
    ''' </summary>
    Public Event GridClick(ByVal wcGUID As Guid, ByVal wcName As String)
    ''' <summary>
    ''' Raised from the context menu with the held work center; the control does not remove itself,
    ''' the host must act on it.
    ''' </summary>
    Public Event RemoveWorkCenter(ByVal clsWorkCenterObj As clsWorkCenter)


    Private m_dsDataFields As DataSet
    Private m_workCenter As clsWorkCenter
    Private m_dsScripts As DataSet

    ''' <summary>
    ''' Captured in Initialize from the designer's banner colours so that SetWCOther can restore
    ''' them for statuses that match no other branch.
    ''' </summary>
    Private normalBackColor As Color
    Private normalForeColor As Color
    Private baseBackgroundColorList() As Color = {Color.AliceBlue, Color.CornflowerBlue, Color.Azure, Color.SkyBlue, Color.LightCyan, Color.SteelBlue}
    ''' <summary>
    ''' Remembered by BeforeCellUpdate and the CellChange handler; InitForm reactivates it after
    ''' rebinding so the user's position survives a refresh.
    ''' </summary>
    Private m_CurrentCell As Infragistics.Win.UltraWinGrid.UltraGridCell
    ''' <summary>
    ''' A default load manager is created here, but the property is public, so a host can replace it
    ''' before binding triggers GetConfigComponentCount through InitializeRow.
    ''' </summary>
    Public Sub New()

        ' This call is required.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'Setup other overhead
        LoadManager = New WorkOrderLegacyLoadManager
    End Sub

    Public Property LoadManager As WorkOrderLegacyLoadManager

    ''' <summary>
    ''' Must run before any member that reads m_workCenter, since nearly all of them dereference it.
    ''' ByRef is only read here, so the caller's variable is never reassigned.
    ''' </summary>
    Public Sub Initialize(ByVal bannerText As String, ByVal dsWorkCenterData As DataSet, ByRef workCenter As clsWorkCenter)
        m_workCenter = workCenter
        m_dsDataFields = dsWorkCenterData
        lblBannerLabel.Text = bannerText

        ' The colours are read before InitForm because ShowStatus, reached through InitForm,
        ' repaints the banner and would otherwise overwrite the originals. The banner text set
        ' just above is also replaced by ShowStatus.
        normalBackColor = lblBannerLabel.BackColor
        normalForeColor = lblBannerLabel.ForeColor

        InitForm()
    End Sub

    Public ReadOnly Property WorkCenterClass As clsWorkCenter
        Get
            Return m_workCenter
        End Get
    End Property
    ''' <summary>
    ''' Same table the grid is bound to in InitForm, so edits made in the grid are visible here.
    ''' </summary>
    Public ReadOnly Property DataFields As DataTable
        Get
            Return m_workCenter.DataElements
        End Get
    End Property

    Private m_IsDirty As Boolean
    ''' <summary>
    ''' Set by any cell or row update and by the WorkCenterStatus setter; only InitForm or the
    ''' caller clears it.
    ''' </summary>
    Public Property IsDirty As Boolean
        Get
            Return m_IsDirty
        End Get
        Set(value As Boolean)
            m_IsDirty = value
        End Set
    End Property

    Private m_BannerText As String
    Public Property BannerText As String
        Get
            Return lblBannerLabel.Text
        End Get
        Set(value As String)
            ' The setter adds a "WC::" prefix that the getter returns as part of the text, so
            ' reading back a set value does not give the same string; ShowStatus later overwrites
            ' the label entirely.
            lblBannerLabel.Text = "WC::" & value
        End Set
    End Property
    Public Property WorkCenterStatus As Unique.CAIRS.Common.Schema.WorkOrderMain.CurrentStatus
        Get
            Return m_workCenter.WorkCenterStatus
        End Get
        Set(value As Unique.CAIRS.Common.Schema.WorkOrderMain.CurrentStatus)
            ' Changing status marks the control dirty but does not repaint; call ShowStatus to
            ' update the banner and grid state.
            m_workCenter.WorkCenterStatus = value
            m_IsDirty = True
        End Set
    End Property
    ''' <summary>
    ''' Required-field stars are added before binding so the grid shows them from the first paint.
    ''' The dirty flag is reset after binding so the freshly loaded state counts as clean.
    ''' </summary>
    Public Sub InitForm()

        SetLabelsForRequired(m_workCenter.DataElements)

        UGrid.DataSource = m_workCenter.DataElements

        m_IsDirty = False

        ShowStatus()

        If m_CurrentCell IsNot Nothing Then
            UGrid.ActiveCell = m_CurrentCell
        End If

    End Sub
    ''' <summary>
    ''' Appends "*" to the Name of every row whose IsOptional is False, skipping names that already
    ''' end in "*", so repeated calls are stable: "Circuit" becomes "Circuit*" once. Later lookups
    ''' therefore must accept starred names, which is why GetConfigComponentCount lists both forms
    ''' and SetUpCustomFields trims the star. A DBNull IsOptional makes the Boolean conversion
    ''' throw.
    ''' </summary>
    Private Sub SetLabelsForRequired(ByVal dt As DataTable)

        Dim wcView As New Unique.CAIRS.Common.Schema.View.WorkCenterView
        For Each dr As DataRow In dt.Rows
            If Not CType(dr("IsOptional"), Boolean) Then
                Dim Name As String = dr("Name").ToString
                Dim NameEnd As String = Microsoft.VisualBasic.Right(Name, 1)
                If Not NameEnd = "*" Then
                    Name = Name & "*"
                    dr("Name") = Name
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Two independent decisions are made here. IsActive sets the banner prefix and the "Active"
    ''' picture, while WorkCenterStatus sets colours, grid enablement, the check picture and can
    ''' overwrite the status text. For example, an active work center with status Completed shows "*
    ''' Work Center: title" with "Complete" and a disabled grid. An active work center with status
    ''' Open keeps the text "Active".
    ''' </summary>
    Public Sub ShowStatus()
        txtStatus.Text = ""
        picBox.Image = Nothing

        If m_workCenter.IsActive Then
            lblBannerLabel.Text = "* Work Center: " & m_workCenter.TitleText
            txtStatus.Text = "Active"
            picBox.Image = lstFlowPics.Images(0)
        Else
            lblBannerLabel.Text = "Work Center: " & m_workCenter.TitleText
            txtStatus.Text = ""
        End If
        If WorkCenterStatus = Unique.CAIRS.Common.Schema.WorkOrderMain.CurrentStatus.Open Then
            SetWCOpen()
            picChecked.Image = Nothing

        ElseIf WorkCenterStatus = Unique.CAIRS.Common.Schema.WorkOrderMain.CurrentStatus.NotActive Then
            SetWCNotActive()
            picChecked.Image = Nothing
            txtStatus.Text = "Not Active"

        ElseIf WorkCenterStatus = Unique.CAIRS.Common.Schema.WorkOrderMain.CurrentStatus.Pending Then
            SetWCNotActive()
            picChecked.Image = Nothing
            txtStatus.Text = "Pending"

        ElseIf WorkCenterStatus = Unique.CAIRS.Common.Schema.WorkOrderMain.CurrentStatus.Completed Then
            SetWCComplete()
            picChecked.Image = lstFlowPics.Images(1)
            txtStatus.Text = "Complete"
        Else
            SetWCOther()
            picChecked.Image = Nothing
            txtStatus.Text = ""
        End If
        ' Shows the restricted marker whenever the current user cannot access this work center,
        ' regardless of status.
        lblRestricted.Visible = Not WorkCenterClass.IsAccessibleByCurrentUser
    End Sub
    ''' <summary>
    ''' Open, NotActive and Pending leave the grid enabled; Completed and any other status disable
    ''' it.
    ''' </summary>
    Private Sub SetWCOpen()
        lblBannerLabel.BackColor = Color.AntiqueWhite
        lblBannerLabel.ForeColor = Color.Navy
        UGrid.Enabled = True

    End Sub

    Private Sub SetWCNotActive()
        lblBannerLabel.BackColor = Color.LightGray
        lblBannerLabel.ForeColor = Color.DarkGray
        UGrid.Enabled = True
    End Sub

    Private Sub SetWCComplete()
        lblBannerLabel.BackColor = Color.LightGray
        lblBannerLabel.ForeColor = Color.DarkGray
        UGrid.Enabled = False
    End Sub
    Private Sub SetWCOther()
        lblBannerLabel.BackColor = normalBackColor
        lblBannerLabel.ForeColor = normalForeColor
        UGrid.Enabled = False
    End Sub
    Private Sub SetUIIndicators()

    End Sub

    ''' <summary>
    ''' Keeps the grid scrollable while blocking cell entry when the user lacks access or the work
    ''' center is inactive. Or evaluates both properties every time.
    ''' </summary>
    Private Sub UGrid_BeforeCellActivate(sender As Object, e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles UGrid.BeforeCellActivate
        If Not WorkCenterClass.IsAccessibleByCurrentUser Or Not WorkCenterClass.IsActive Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Any committed cell value marks the control dirty.
    ''' </summary>
    Private Sub UGrid_AfterCellUpdate(sender As Object, e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles UGrid.AfterCellUpdate
        Dim o As Object = sender
        m_IsDirty = True
    End Sub

    ''' <summary>
    ''' Rows commit per cell change or on focus loss because of the UpdateMode set in
    ''' InitializeLayout, so this event follows each such commit.
    ''' </summary>
    Private Sub UGrid_AfterRowUpdate(sender As Object, e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles UGrid.AfterRowUpdate
        If UGrid IsNot Nothing Then
            RaiseEvent CellChange(sender, e)
            m_IsDirty = True
        End If
    End Sub

    ''' <summary>
    ''' Stores the active cell before the value is written so InitForm can restore it after a
    ''' rebind.
    ''' </summary>
    Private Sub UGrid_BeforeCellUpdate(sender As Object, e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles UGrid.BeforeCellUpdate
        m_CurrentCell = UGrid.ActiveCell
        UGrid.ExitEditModeOnLeave = True
        Exit Sub

    End Sub

    Private Sub UGrid_CellChange(sender As Object, e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles UGrid.CellChange
        'What happens when a grid cell is changed
        m_IsDirty = True
        m_CurrentCell = UGrid.ActiveCell
    End Sub

    ''' <summary>
    ''' Column keys come from the field enums' names via ToString, so the bound table must contain
    ''' columns with exactly those names or the lookup fails.
    ''' </summary>
    Private Sub UGrid_InitializeLayout(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles UGrid.InitializeLayout
        e.Layout.Bands(0).Columns(Unique.CAIRS.Common.Schema.View.WorkOrderDataField.Fields.IsRequired.ToString).Hidden = True
        e.Layout.Bands(0).Columns(Unique.CAIRS.Common.Schema.View.WorkOrderDataField.Fields.DataType.ToString).Hidden = True
        e.Layout.Bands(0).Columns(Unique.CAIRS.Common.Schema.View.WorkOrderDataField.Fields.IsFromMasterAccount.ToString).Hidden = True
        e.Layout.Bands(0).Columns(Unique.CAIRS.Common.Schema.View.WorkOrderDataField.Fields.Value.ToString).Hidden = True
        e.Layout.Bands(0).Columns(Unique.CAIRS.Common.Schema.View.WorkOrderDataField.Fields.IsOptional.ToString).Hidden = True
        UGrid.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
    End Sub
    Private Sub WorkCenterFieldControl_Click(sender As Object, e As System.EventArgs) Handles Me.Click
        RaiseEvent GridClick(m_workCenter.ControlKeyGUID, m_workCenter.TitleText)
    End Sub

    Private Sub lblBannerLabel_Click(sender As System.Object, e As System.EventArgs) Handles lblBannerLabel.Click
        RaiseEvent GridClick(m_workCenter.ControlKeyGUID, m_workCenter.TitleText)
    End Sub

    ''' <summary>
    ''' Name is always read-only. A DataType of "Component" gets a computed, read-only count in
    ''' Value. "Custom Fields" gets an editor chosen from the custom field definitions. Other types
    ''' keep the grid's default editor.
    ''' </summary>
    Private Sub UGrid_InitializeRow(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles UGrid.InitializeRow
        Dim fldName As String = CStr(e.Row.Cells("Name").Text)
        e.Row.Cells("Name").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        If e.Row.Cells(Unique.CAIRS.Common.Schema.View.WorkOrderDataField.Fields.DataType.ToString).Text = "Component" Then
            SetUpComponents(e)
            e.Row.Cells(Unique.CAIRS.Common.Schema.View.WorkOrderDataField.Fields.Value.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        ElseIf e.Row.Cells(Unique.CAIRS.Common.Schema.View.WorkOrderDataField.Fields.DataType.ToString).Text = "Custom Fields" Then
            SetUpCustomFields(e)
            e.Row.Cells(Unique.CAIRS.Common.Schema.View.WorkOrderDataField.Fields.Value.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
        End If

    End Sub

    ''' <summary>
    ''' Forces pending edits into the data source when the grid loses focus. An invalid value with
    ''' that exact message is replaced by DBNull. Any other error is rethrown as a plain Exception
    ''' carrying only the message.
    ''' </summary>
    Private Sub UGrid_LostFocus(sender As Object, e As System.EventArgs) Handles UGrid.LostFocus
        Try
            UGrid.UpdateData()
        Catch ex As Exception
            If ex.Message = "Value in the editor is not valid." Then
                UGrid.ActiveCell.Value = DBNull.Value
            Else
                Throw New Exception(ex.Message.ToString)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Fills Value with the text from GetConfigComponentCount, for example "Configured (2)", or an
    ''' empty string when nothing is found.
    ''' </summary>
    Private Sub SetUpComponents(ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs)
        Dim fldName As String = CStr(e.Row.Cells("Name").Text)
        e.Row.Cells("Value").Value = GetConfigComponentCount(fldName)
    End Sub
    ''' <summary>
    ''' Takes the order GUID from the first WorkOrderField row, loads that order's related records
    ''' through LoadManager and counts those whose ComponentType matches the type named by fldName.
    ''' For example, "Circuit*" with related types Circuit, Circuit and Account returns "Configured
    ''' (2)". A name matching no Case leaves compType at its default zero value, so rows whose type
    ''' byte is 0 are counted.
    ''' </summary>
    Private Function GetConfigComponentCount(ByVal fldName As String) As String
        Dim tblFields As DataTable = m_dsDataFields.Tables("WorkOrderField")
        ' An empty field table shows a message, stops in an attached debugger and leaves the cell
        ' blank.
        If tblFields.Rows.Count = 0 Then
            MsgBox("Error loading work center fields, system can not find any.")
            If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
            Return ""
        End If
        ' A DBNull OrderGUID in the first row fails the implicit Guid conversion.
        Dim WorkOrderGUID As Guid = tblFields.Rows(0)(Unique.CAIRS.Common.Schema.WorkOrderField.Fields.OrderGUID.ToString)

        Dim dtDependentComponents As DataTable = LoadManager.GetRelatedRecords(WorkOrderGUID)

        ' No related records, or a missing table, yields an empty string, leaving the cell blank
        ' instead of "Configured (0)".
        If Not Unique.Utilities.ADOMod.IsDataTableWithRows(dtDependentComponents) Then Return String.Empty

        Dim relatedRecordEnum As New Unique.CAIRS.Common.Schema.WorkOrderRelatedRecords

        Dim ConfiguredCount As Integer = 0
        Dim compType As Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType
        ' Names are listed with and without the required-field star and, for multi-word types,
        ' with and without spaces, because SetLabelsForRequired may have starred them.
        Select Case fldName
            Case "Account", "Account*"
                compType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Account
            Case "Subscriber", "Subscriber*"
                compType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Subscriber
            Case "Circuit", "Circuit*"
                compType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Circuit
            Case "SetDevice", "SetDevice*", "Set Device", "Set Device*"
                compType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Set_Device
            Case "CellPhone", "CellPhone*", "Cell Phone", "Cell Phone*"
                compType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Cell_Phone
            Case "AuthCode", "AuthCode*", "Auth Code", "Auth Code*"
                compType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Auth_Code
            Case "General", "General*"
                compType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.General
            Case "LandRadio", "Land Radio", "LandRadio*", "Land Radio*"
                compType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Land_Radio
            Case "AS5300Set", "AS5300Set*"
                compType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.AS5300Set
            Case "CiscoSet", "CiscoSet*"
                compType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.CiscoSet
            Case "Hardware", "Hardware*"
                compType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Hardware
            Case "StandardSetDevice", "StandardSetDevice*", "Standard Set Device", "Standard Set Device*"
                compType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Standard_Set_Device
            Case "BulkImportProject", "BulkImportProject*", "Bulk Import Project", "Bulk Import Project*"
                compType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Bulk_Import_Project
        End Select
        For Each dr As DataRow In dtDependentComponents.Rows
            ' The column name is resolved through Fn, and the stored value is cast to Byte before
            ' converting to the enum, so the column must hold a numeric value in Byte range.
            Dim tmpComponentType As Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType = CType(dr(relatedRecordEnum.Fn(Unique.CAIRS.Common.Schema.WorkOrderRelatedRecords.Fields.ComponentType, False)), Byte)
            If tmpComponentType = compType Then ConfiguredCount += 1
        Next
        Return "Configured (" & ConfiguredCount.ToString & ")"

    End Function
    ''' <summary>
    ''' Walks every WorkFlowCustomField row and assigns the Value editor on each pass using the
    ''' current fieldType. The cell therefore ends with the editor for the type found at the last
    ''' matching row, or a text editor when no row matches. An empty table assigns no editor at all.
    ''' </summary>
    Private Sub SetUpCustomFields(ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs)
        'If not found then set to text box
        Dim fieldType As Unique.CAIRS.Common.Schema.WorkFlowCustomField.Type = Unique.CAIRS.Common.Schema.WorkFlowCustomField.Type.Text
        Dim fldNameCell As String = e.Row.Cells("Name").Value.ToString
        Dim vlKey As Guid = Guid.Empty

        'Look up Field Type
        Dim tblCustomFields As DataTable = m_dsDataFields.Tables("WorkFlowCustomField".ToString)

        For Each drCustField As DataRow In tblCustomFields.Rows
            Dim custFieldName As String = drCustField(Unique.CAIRS.Common.Schema.WorkFlowCustomField.Fields.Name.ToString).ToString
            ' The star added by SetLabelsForRequired is removed so the cell name can equal the
            ' definition name; the trimmed name is also what GetValueList searches by.
            If Microsoft.VisualBasic.Right(fldNameCell, 1) = "*" Then 'Check to trim required field asterix if present
                fldNameCell = Microsoft.VisualBasic.Left(fldNameCell, Len(fldNameCell) - 1)
            End If
            If custFieldName = fldNameCell Then
                fieldType = CByte(drCustField(Unique.CAIRS.Common.Schema.WorkFlowCustomField.Fields.DataType.ToString))
                If fieldType = Unique.CAIRS.Common.Schema.WorkFlowCustomField.Type.DropDown Then
                    vlKey = CType(drCustField(Unique.CAIRS.Common.Schema.WorkFlowCustomField.Fields.RecordKEY.ToString), Guid)
                End If
            End If
            Select Case fieldType
                Case Unique.CAIRS.Common.Schema.WorkFlowCustomField.Type.DropDown
                    ' Drop-down fields get a combo whose items come from GetValueList for this
                    ' field name.
                    e.Row.Cells(Unique.CAIRS.Common.Schema.WorkOrderField.Fields.Value.ToString).Editor = GetVLEditor(fldNameCell, vlKey)
                Case Unique.CAIRS.Common.Schema.WorkFlowCustomField.Type.EntryDate
                    ' Date fields get both the Date column style and a DateTimeEditor on the cell.
                    e.Row.Cells(Unique.CAIRS.Common.Schema.WorkOrderField.Fields.Value.ToString).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Date
                    e.Row.Cells(Unique.CAIRS.Common.Schema.WorkOrderField.Fields.Value.ToString).Editor = GetDateTimeEditor(fldNameCell)
                Case Unique.CAIRS.Common.Schema.WorkFlowCustomField.Type.Text
                    e.Row.Cells(Unique.CAIRS.Common.Schema.WorkOrderField.Fields.Value.ToString).Editor = GetTextEditor(fldNameCell)
                Case Unique.CAIRS.Common.Schema.WorkFlowCustomField.Type.YesNo
                    e.Row.Cells(Unique.CAIRS.Common.Schema.WorkOrderField.Fields.Value.ToString).Editor = GetCheckBoxEditor()
                Case Else
                    e.Row.Cells(Unique.CAIRS.Common.Schema.WorkOrderField.Fields.Value.ToString).Editor = GetTextEditor(fldNameCell)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Returns a plain DateTimeEditor with default settings; the field name does not change it.
    ''' </summary>
    Private Function GetDateTimeEditor(ByVal fldname As String) As Infragistics.Win.EmbeddableEditorBase
        Dim ed As New Infragistics.Win.DateTimeEditor
        Return ed
    End Function
    ''' <summary>
    ''' Builds a hidden DropdownSearch, adds it to this control's Controls and binds it to the table
    ''' "DropDown_" plus the field name, with ValueKEY as value and DataVALUE as display. Each call
    ''' adds another hidden control.
    ''' </summary>
    Private Function GetDDEditor(ByVal FieldName As String) As Infragistics.Win.EmbeddableEditorBase
        'Load drop down list
        Dim ed As New Infragistics.Win.UltraWinEditors.DefaultEditorOwnerSettings
        Dim cbo As New Unique.CAIRS.UI.UICore.Controls.DropdownSearch
        cbo.Visible = False
        Me.Controls.Add(cbo)

        cbo.SetDataBinding(m_dsDataFields.Tables("DropDown_" & FieldName), "ValueKEY", "DataVALUE")
        ed.ValueList = cbo
        ed.DataType = GetType(Guid)

        Dim ec As Infragistics.Win.EmbeddableEditorBase = Nothing
        ec = New Infragistics.Win.EditorWithCombo(New Infragistics.Win.UltraWinEditors.DefaultEditorOwner(ed))

        Return ec
    End Function

    'PCOMP-1432 Field KEY shows intead of VALUE
    Private Function GetVLEditor(ByVal FieldName As String, ByVal fldGUID As Guid) As Infragistics.Win.EmbeddableEditorBase
        'Load drop down list
        Dim ed As New Infragistics.Win.UltraWinEditors.DefaultEditorOwnerSettings
        ' Wraps the list from GetValueList in a combo editor whose owner declares Guid as its data
        ' type.
        Dim vl As Infragistics.Win.ValueList = GetValueList(FieldName)
        ed.ValueList = vl
        ed.DataType = GetType(Guid)

        Dim ec As Infragistics.Win.EmbeddableEditorBase = Nothing
        ec = New Infragistics.Win.EditorWithCombo(New Infragistics.Win.UltraWinEditors.DefaultEditorOwner(ed))

        Return ec
    End Function
    ''' <summary>
    ''' Text editor limited to 450 characters; used for Text fields and for any unrecognised custom
    ''' field type.
    ''' </summary>
    Private Function GetTextEditor(ByVal fldName As String) As Infragistics.Win.EmbeddableEditorBase
        Dim ed As Infragistics.Win.EmbeddableEditorBase
        Dim edOwner As New Infragistics.Win.UltraWinEditors.DefaultEditorOwnerSettings
        edOwner.DataType = GetType(String)
        edOwner.MaxLength = 450
        ed = New Infragistics.Win.EditorWithText(New Infragistics.Win.UltraWinEditors.DefaultEditorOwner(edOwner))

        Return ed
    End Function
    ''' <summary>
    ''' Check box editor typed as Boolean, used for YesNo custom fields.
    ''' </summary>
    Private Function GetCheckBoxEditor() As Infragistics.Win.EmbeddableEditorBase
        Dim ed As Infragistics.Win.EmbeddableEditorBase
        'NSC-414 Fixed certain commands where exit edit fields did not work correctly
        Dim edOwner As New Infragistics.Win.UltraWinEditors.DefaultEditorOwnerSettings
        edOwner.DataType = GetType(Boolean)

        ed = New Infragistics.Win.CheckEditor(New Infragistics.Win.UltraWinEditors.DefaultEditorOwner(edOwner))

        Return ed
    End Function

    ''' <summary>
    ''' Combo alternative for Boolean fields that shows "Yes" for True and "No" for False.
    ''' </summary>
    Private Function GetYesNoEditor() As Infragistics.Win.EmbeddableEditorBase

        Dim ed As Infragistics.Win.EmbeddableEditorBase
        Dim edOwner As New Infragistics.Win.UltraWinEditors.DefaultEditorOwnerSettings
        edOwner.DataType = GetType(Boolean)

        Dim vl As New Infragistics.Win.ValueList
        vl.ValueListItems.Add(True, "Yes")
        vl.ValueListItems.Add(False, "No")
        edOwner.ValueList = vl

        ed = New Infragistics.Win.EditorWithCombo(New Infragistics.Win.UltraWinEditors.DefaultEditorOwner(edOwner))

        Return ed

    End Function


    ''' <summary>
    ''' Matches the first column of each WorkFlowFieldDropDownValues row against fldName. Each match
    ''' becomes an item that stores DataVALUE and shows "DataDescription, DataVALUE"; for example,
    ''' description "North" with value "N1" displays "North, N1" and stores "N1". No match gives an
    ''' empty list.
    ''' </summary>
    Private Function GetValueList(ByVal fldName As String) As Infragistics.Win.ValueList
        Dim vl As New Infragistics.Win.ValueList
        Dim drCurrVal As DataRow

        Dim tblValueList As DataTable = m_dsDataFields.Tables("WorkFlowFieldDropDownValues")

        For Each drCurrVal In tblValueList.Rows
            'Search for proper key
            Dim FieldName As String = drCurrVal(0).ToString
            If FieldName = fldName Then
                Dim txt As String = drCurrVal("DataDescription").ToString & ", " & drCurrVal("DataVALUE").ToString
                vl.ValueListItems.Add(drCurrVal("DataVALUE"), txt)


            End If

        Next

        Return vl
    End Function

    ''' <summary>
    ''' Only forwards the request; removal and disposal are left to the handler of RemoveWorkCenter.
    ''' </summary>
    Private Sub cntxmenuRemoveWorkCenter_Click(sender As System.Object, e As System.EventArgs) Handles cntxmenuRemoveWorkCenter.Click
        RaiseEvent RemoveWorkCenter(Me.m_workCenter)
    End Sub


End Class
