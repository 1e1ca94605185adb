' Collects prompt values for the scripts tied to switch features being added to or deleted from a
' configured set device, and hands the compiled command text back to the caller. The constructors
' store the feature table, the add or delete mode, the button and the device. Loading then builds
' a script collection, binds it to the display control, pre-fills values from features already on
' the set, and applies the saved visibility filter. Continue checks that every field is filled,
' optionally saves default values, and writes compiled code into the feature table before closing
' with OK. Two checkbox states are saved and reloaded through a settings manager.
Imports Unique.CAIRS.Controls.Standard
Imports Unique.Cairs.Controls
Imports Unique.CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Storage

Public Class FrmJuniorScriptPrompts

    ''' <summary>
    ''' Feature rows supplied by the caller. LoadForm builds the script collection from them, and
    ''' AddCodesToFeatureTable writes compiled commands back into them. This stays Nothing when only
    ''' the single-argument constructor is used.
    ''' </summary>
    Private m_featTable As DataTable
    ''' <summary>
    ''' Chooses the Delete or Add script type in LoadForm, and stops AddCodesToFeatureTable from
    ''' writing anything back.
    ''' </summary>
    Private m_deleteFeatures As Boolean
    Private m_btnNumber As Integer
    Private m_btnType As Unique.DTO.Table.SetTypeButton.ButtonType
    Private m_confSet As ConfiguredSetDevice

    ''' <summary>
    ''' Built either by LoadForm from m_featTable or by the first LoadFeature call, and then bound
    ''' as the display's DataSource.
    ''' </summary>
    Private m_scriptCollection As JuniorScripts.ScriptCollection

    ''' <summary>
    ''' LoadForm runs from the Load event and may also be called directly, so this flag keeps it
    ''' from rebuilding the collection a second time.
    ''' </summary>
    Private m_formLoaded As Boolean = False

    ''' <summary>
    ''' Set when loading fails, so FormClosing closes without asking the user to confirm the cancel.
    ''' </summary>
    Private m_forcedClose As Boolean = False

    ''' <summary>
    ''' Adds two string columns and fills them for each script whose CodeGuid matches a row.
    ''' DataTable.Columns.Add throws when the name already exists, so a second call on the same
    ''' table fails.
    ''' </summary>
    Public Sub AddCodesToFeatureTable()
        'Only adding features

        If m_deleteFeatures Then Exit Sub

        If m_featTable Is Nothing Then Exit Sub

        m_featTable.Columns.Add("AddCommand", GetType(String))
        m_featTable.Columns.Add("SwitchFeatureText", GetType(String))

        Dim scriptCollection As JuniorScripts.ScriptCollection

        If JuniorScriptDisplay1.DataSource IsNot Nothing AndAlso TypeOf (JuniorScriptDisplay1.DataSource) Is JuniorScripts.ScriptCollection Then

            scriptCollection = CType(JuniorScriptDisplay1.DataSource, JuniorScripts.ScriptCollection)

            For Each script As JuniorScripts.Script In scriptCollection

                Dim featGuid As Guid = script.CodeGuid

                ' The filter has the form "<guid field>='<guid>'", and only the first matching row
                ' is updated. Scripts with no matching row are skipped. AddCommand gets
                ' GetCompiledCode(False), and LawSignal switches also get GetCompiledCode(True) in
                ' SwitchFeatureText.
                If m_featTable.Select(String.Format("{0}='{1}'", Unique.CAIRS.Common.Schema.View.SwitchFeaturesDetailed.Fields.GUID.ToString(), featGuid.ToString())).Length > 0 Then

                    m_featTable.Select(String.Format("{0}='{1}'", Unique.CAIRS.Common.Schema.View.SwitchFeaturesDetailed.Fields.GUID.ToString(), featGuid.ToString()))(0)("AddCommand") = script.GetCompiledCode(False)

                    If m_confSet.SwitchType = Unique.DTO.Table.Switch.SwitchType.LawSignal Then
                        m_featTable.Select(String.Format("{0}='{1}'", Unique.CAIRS.Common.Schema.View.SwitchFeaturesDetailed.Fields.GUID.ToString(), featGuid.ToString()))(0)("SwitchFeatureText") = script.GetCompiledCode(True)
                    End If

                End If

            Next

        End If

    End Sub

    Public Function CheckIfComplete() As Boolean

        If JuniorScriptDisplay1.IsComplete() Then

            Return True

        End If

        Return False

    End Function

    ''' <summary>
    ''' Returns the collection's compiled code for the given flags, or an empty string while the
    ''' display is not yet bound to a ScriptCollection, for example before LoadForm.
    ''' </summary>
    Public Function GetFeatureString(Optional ByVal fkmFeatures As Boolean = False, Optional ByVal collectionItem As Integer = 0) As String

        If JuniorScriptDisplay1.DataSource IsNot Nothing AndAlso TypeOf (JuniorScriptDisplay1.DataSource) Is JuniorScripts.ScriptCollection Then

            Return (CType(JuniorScriptDisplay1.DataSource, JuniorScripts.ScriptCollection)).GetCompiledCode(fkmFeatures, collectionItem)

        End If

        Return String.Empty

    End Function

    ''' <summary>
    ''' The first call creates the collection with that call's scriptType, and later calls reuse it,
    ''' so their scriptType is ignored. Each feature is added with the device's current switch GUID.
    ''' </summary>
    Public Sub LoadFeature(ByVal feature As DataRow, ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType, ByVal scriptType As JuniorScripts.ScriptType, Optional ByVal featureGuidColumn As String = "GUID")

        If m_scriptCollection Is Nothing Then

            'Ensure its only done once per instance
            m_scriptCollection = New JuniorScripts.ScriptCollection(m_confSet, scriptType)

        End If

        m_scriptCollection.AddItemToCollection(feature, btnNumber, btnType, m_confSet.GetDeviceValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGUID, DataRowVersion.Current), featureGuidColumn)

    End Sub

    Public Sub LoadFeatureKeyTemplate(ByVal feature As DataRow, ByVal scriptType As JuniorScripts.ScriptType)
        'The feature is a record in the SwitchFeatures datatable.  We can't up cast since it is not a building key

        Dim btnNumber As Integer = CInt(feature(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Button_Number.ToString()))
        ' Button_Type is read as a byte and converted to the ButtonType enum. Both columns must
        ' hold numeric values, or the conversions throw.
        Dim btnType As Unique.DTO.Table.SetTypeButton.ButtonType = CByte(feature(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Button_Type.ToString()))

        LoadFeature(feature, btnNumber, btnType, scriptType, Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.FeaureCodeGUID.ToString())

    End Sub

    ''' <summary>
    ''' True only when the collection exists and at least one script has a field whose type is not
    ''' Record. Record fields are not counted as user inputs.
    ''' </summary>
    Public ReadOnly Property HasFields() As Boolean
        Get
            If m_scriptCollection IsNot Nothing AndAlso m_scriptCollection.Where(Function(s) s.Fields.Where(Function(f) f.Type <> JuniorScripts.FieldType.Record).Count() > 0).Count() > 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property


    Public Sub LoadForm()

        If m_formLoaded Then Exit Sub

        ' When a feature table was given, this replaces any collection built earlier by
        ' LoadFeature. Without one, the existing collection is bound as is and may be Nothing.
        If m_featTable IsNot Nothing Then

            Dim scriptType As JuniorScripts.ScriptType

            If m_deleteFeatures Then
                scriptType = JuniorScripts.ScriptType.Delete
            Else
                scriptType = JuniorScripts.ScriptType.Add
            End If

            m_scriptCollection = New JuniorScripts.ScriptCollection(m_featTable, m_btnNumber, m_btnType, m_confSet, scriptType, m_confSet.GetDeviceValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGUID, DataRowVersion.Current))

        End If

        ' The checkbox state is restored before binding, so SaveDefaultValuesOnContinueIfNeeded
        ' later sees the stored choice.
        LoadAutoSaveDefaultsValue()

        JuniorScriptDisplay1.DataSource = m_scriptCollection

        'Load the features that are already in the set. This needs to be done after the datasource is set
        LoadExistingPrompts()

        ' The filter needs grid rows to exist, so it runs last.
        LoadOnlyShowFeaturesWithPrompts()

        m_formLoaded = True

    End Sub

    ''' <summary>
    ''' Walks only the top-level grid rows. A row with no child rows is hidden, and a row with
    ''' children is hidden only when all of its script's fields are Record type.
    ''' </summary>
    Private Sub HideFeaturesWithoutPrompts()

        Dim rows As Infragistics.Win.UltraWinGrid.RowEnumerator = JuniorScriptDisplay1.UltraGrid1.Rows.GetEnumerator()

        Do While rows.MoveNext()

            Dim r As Infragistics.Win.UltraWinGrid.UltraGridRow = rows.Current

            If r.HasChild Then

                Dim script As JuniorScripts.Script = r.ListObject

                If script.Fields.Where(Function(f) f.Type <> JuniorScripts.FieldType.Record).Count() = 0 Then
                    'There are no actual inputs here
                    r.Hidden = True
                End If

            Else

                'There are no prompts nothing to show
                r.Hidden = True

            End If

        Loop

    End Sub

    Private Sub ShowAllFeatures()

        Dim rows As Infragistics.Win.UltraWinGrid.RowEnumerator = JuniorScriptDisplay1.UltraGrid1.Rows.GetEnumerator()

        Do While rows.MoveNext()

            Dim r As Infragistics.Win.UltraWinGrid.UltraGridRow = rows.Current

            r.Hidden = False

        Loop

    End Sub

    ''' <summary>
    ''' For each top-level row with children, finds the set feature whose SwitchFeatureCodeGUID
    ''' equals the script's CodeGuid. It searches live rows first, then deleted rows. On LawSignal
    ''' switches it puts the first space-separated word of that feature's NAME into the first child
    ''' row's Value cell.
    ''' </summary>
    Private Sub LoadExistingPrompts()

        Dim rows As Infragistics.Win.UltraWinGrid.RowEnumerator = JuniorScriptDisplay1.UltraGrid1.Rows.GetEnumerator()

        Do While rows.MoveNext()

            Dim r As Infragistics.Win.UltraWinGrid.UltraGridRow = rows.Current

            If Not r.HasChild Then Continue Do

            Dim script As JuniorScripts.Script = r.ListObject

            Dim codeGuid As Guid = script.CodeGuid

            Dim foundRow As DataRow = Nothing

            Dim dt As DataTable = m_confSet.SwitchFeatures

            For Each row As DataRow In dt.Rows
                ' Deleted rows are skipped here because reading their current values throws in
                ' ADO.NET.
                If row.RowState <> DataRowState.Deleted Then
                    Dim ftGuid = CType(row(Unique.CAIRS.Common.Schema.View.SetButtonFeaturesDetailed.Fields.SwitchFeatureCodeGUID.ToString()), Guid)
                    If ftGuid = codeGuid Then
                        foundRow = row
                        Exit For
                    End If
                End If
            Next

            If foundRow Is Nothing Then

                'The PartialDeleteHelper may have added into the table already
                For Each row As DataRow In dt.Rows
                    If row.RowState = DataRowState.Deleted Then
                        ' A deleted row keeps only its Original version, so the GUID must be read
                        ' from that version.
                        Dim ftGuid = CType(row(Unique.CAIRS.Common.Schema.View.SetButtonFeaturesDetailed.Fields.SwitchFeatureCodeGUID.ToString(), DataRowVersion.Original), Guid)

                        If ftGuid = codeGuid Then
                            foundRow = row
                            Exit For
                        End If
                    End If
                Next

            End If

            'This is the row added for the feature on the set dev

            If foundRow IsNot Nothing AndAlso m_confSet.SwitchType = Unique.DTO.Table.Switch.SwitchType.LawSignal Then

                Dim name As String = Convert.ToString(foundRow(Unique.CAIRS.Common.Schema.View.SetButtonFeaturesDetailed.Fields.NAME.ToString()))
                'may look a little funny when editing from the set dev

                Dim itms As String() = name.Split(" "c)

                ' Example: a NAME of "1234 Hold" gives itms(0) = "1234". An empty NAME gives "",
                ' since Split always returns at least one element. A row with children is assumed
                ' to have a child row at index 0.
                With r.ChildBands(0).Rows
                    .Item(0).Cells("Value").Value = itms(0)
                End With

            End If

        Loop

    End Sub

    ''' <summary>
    ''' Chains to the base constructor, then stores the values LoadForm needs. In delete mode it
    ''' overrides the default title.
    ''' </summary>
    Public Sub New(ByVal featTable As DataTable, ByVal deleteFeatures As Boolean, ByVal confSet As ConfiguredSetDevice, ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType)

        Me.New(confSet)

        m_featTable = featTable
        m_deleteFeatures = deleteFeatures
        m_btnNumber = btnNumber
        m_btnType = btnType

        If deleteFeatures Then
            Me.Text = "Delete Feature Prompts"
        End If

    End Sub

    ''' <summary>
    ''' Used alone, this leaves m_featTable Nothing, so the scripts must come from LoadFeature or
    ''' LoadFeatureKeyTemplate before the form loads.
    ''' </summary>
    Public Sub New(ByVal confSet As ConfiguredSetDevice)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_confSet = confSet

        Me.Text = "Add Feature Prompts"

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Steps run in order: the completeness check, the optional save of defaults (which can abort),
    ''' then DialogResult OK and writing codes back. Because DialogResult is OK by the time Close
    ''' runs, FormClosing does not prompt.
    ''' </summary>
    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click

        If CheckIfComplete() Then
            If Not SaveDefaultValuesOnContinueIfNeeded() Then
                Exit Sub
            End If
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            AddCodesToFeatureTable()
            Me.Close()
        Else

            DisplayMessage.ShowMessage(Me, "Please fill out all fields before continuing", Me.Text, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Question, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' A Cancel result makes FormClosing ask the user to confirm.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    ''' <summary>
    ''' Asks for confirmation only when the result is Cancel and the close was not forced. Answering
    ''' No keeps the form open.
    ''' </summary>
    Private Sub FrmJuniorScriptPrompts_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Not m_forcedClose Then
            If Me.DialogResult = System.Windows.Forms.DialogResult.Cancel Then

                If DisplayMessage.Show("This will cancel these feature changes. Are you sure?", "Cancel Changes?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                    e.Cancel = True

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only an ArgumentException from loading or grid styling is caught. It shows the message and
    ''' closes without the cancel prompt, while other exceptions propagate.
    ''' </summary>
    Private Sub FrmJuniorScriptPrompts_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            LoadForm()
            Displays.ApplyStandardGridAppearance(JuniorScriptDisplay1.UltraGrid1, False)

        Catch ex As ArgumentException
            Call DisplayMessage.ShowMessage(ex.Message, MsgBoxStyle.OkOnly, Nothing)
            m_forcedClose = True
            Me.Close()
        End Try
    End Sub

    Public ReadOnly Property ScriptCollection() As JuniorScripts.ScriptCollection
        Get
            Return Me.m_scriptCollection
        End Get
    End Property

    Private Sub btnSaveDefaultValues_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveDefaultValues.Click
        JuniorScriptDisplay1.SaveDefaultValues()
    End Sub

    Private Sub chkSaveDefaultsOnContinue_CheckedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSaveDefaultsOnContinue.CheckedValueChanged
        UpdateAutoSaveDefaultsValue()
    End Sub


#Region "Auto Save Default Options"

    <Serializable()>
    Private Class ClassSaveDefaultOptions
        Public AutoSaveDefaults As Boolean
    End Class

    ''' <summary>
    ''' Skips saving while the checkbox is not on a form. The state is stored under the checkbox
    ''' control, and any failure is shown to the user rather than thrown.
    ''' </summary>
    Private Sub UpdateAutoSaveDefaultsValue()

        Try

            If Me.chkSaveDefaultsOnContinue.FindForm() Is Nothing Then Exit Sub
            Using sm = New SimpleSetting.SimpleSettingManager(Of Boolean)(True)
                sm.SaveSetting(Me.chkSaveDefaultsOnContinue, Me.chkSaveDefaultsOnContinue.Checked)
            End Using
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    Private Sub LoadAutoSaveDefaultsValue()

        Try
            Using sm = New SimpleSetting.SimpleSettingManager(Of Boolean)(True)
                Me.chkSaveDefaultsOnContinue.Checked = sm.LoadSetting(Me.chkSaveDefaultsOnContinue)
            End Using
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    ''' <summary>
    ''' Returns False only when the save was requested, failed, and the user chose No. In that case
    ''' btnContinue_Click leaves the dialog open.
    ''' </summary>
    Public Function SaveDefaultValuesOnContinueIfNeeded() As Boolean
        UpdateAutoSaveDefaultsValue()
        If Not Me.chkSaveDefaultsOnContinue.Checked Then
            Return True
        ElseIf JuniorScriptDisplay1.SaveDefaultValues Then
            Return True
        ElseIf DisplayMessage.Show("Failed to save default values.  Continue?", "Continue without save", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

    Private Sub chkOnlyShowFeaturesWithPrompts_CheckedValueChanged(sender As Object, e As EventArgs) Handles chkOnlyShowFeaturesWithPrompts.CheckedValueChanged
        Try
            ' Exit Try skips only the save; the visibility below is still reapplied.
            If Me.chkOnlyShowFeaturesWithPrompts.FindForm() Is Nothing Then Exit Try
            Using sm = New SimpleSetting.SimpleSettingManager(Of Boolean)(True)
                sm.SaveSetting(Me.chkOnlyShowFeaturesWithPrompts, Me.chkOnlyShowFeaturesWithPrompts.Checked)
            End Using
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
        ChangeFeatureVisiblitiy()
    End Sub

    Private Sub ChangeFeatureVisiblitiy()
        If Me.chkOnlyShowFeaturesWithPrompts.Checked Then
            HideFeaturesWithoutPrompts()
        Else
            ShowAllFeatures()
        End If
    End Sub

    ''' <summary>
    ''' The explicit ChangeFeatureVisiblitiy call makes the filter apply even when loading leaves
    ''' Checked unchanged and raises no change event.
    ''' </summary>
    Private Sub LoadOnlyShowFeaturesWithPrompts()
        Try
            Using sm = New SimpleSetting.SimpleSettingManager(Of Boolean)(True)
                Me.chkOnlyShowFeaturesWithPrompts.Checked = sm.LoadSetting(Me.chkOnlyShowFeaturesWithPrompts)
            End Using
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
        ChangeFeatureVisiblitiy()
    End Sub

End Class
