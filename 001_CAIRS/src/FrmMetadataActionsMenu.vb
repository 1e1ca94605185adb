' Lists developer actions that build metadata and send it to the server, and runs the one the user
' picks. Each action key goes to a nested generator. A generator asks for a JSON file name and
' stops if none is chosen. It then builds the metadata locally, asks the server for it, or walks
' the live menu tree, and hands the result to TransferUtil.TransferAndSave with a completion
' callback that reports progress. Every generator except the menu-code viewer and the import
' receives the "Include Beta Metadata" checkbox state at the moment the action runs.
Imports System.Text
Imports Microsoft.SqlServer.MessageBox
Imports Unique
Imports Unique.CAIRS
Imports Unique.CAIRS.Common
Imports Unique.Framework.SystemSetting.Data
Imports Unique.Utilities
Imports Unique.CAIRS.WPF.Element.Form
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports MetaBuilder = Unique.Meta.Util.Builder
''' <summary>
''' Action menu form whose entries use the caption constants below as keys; the override of
''' DoAction_ManageCustomActionKey turns each key into a generator call.
''' </summary>
Public Class FrmMetadataActionsMenu
    Inherits CAIRSActionBaseMenu

#Region "Controls"
    'CC2012-22140
    Friend WithEvents chkIncludeBetaMetadata As CheckBox
#End Region

#Region "Contants"
    ''' <summary>
    ''' Each constant is both the caption shown for the action and the key matched in
    ''' DoAction_ManageCustomActionKey, so changing the text changes the key in both places at once.
    ''' </summary>
    Private Const mc_ImportMetadata As String = "Import Metadata"
    Private Const mc_GenerateSecurityLimits As String = "Generate Security Limits"
    Private Const mc_GenerateMenus As String = "Generate Menus"
    Private Const mc_GenerateMenusFromUI As String = "Generate Menus from UI (slow)"
    Private Const mc_GenerateMenuCode As String = "Generate Menu Code"
    Private Const mc_GenerateSchema As String = "Generate Schema"
    Private Const mc_GenerateDeliveryOptions As String = "Generate Delivery Options"
    Private Const mc_GenerateExternalReportIntegration As String = "Generate External Report Integration"
    Private Const mc_GenerateCustomUILayout As String = "Generate Custom UI Layouts"
    Private Const mc_RunDeveloperTests As String = "Run Developer Tests"
    Private Const mc_GenerateDataRules As String = "Generate Data Rules"
#End Region

    ''' <summary>
    ''' Creates a new instance of the class.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' The base form is built from the menu event arguments before the designer components and
        ' the action list are set up.
        MyBase.New(e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Fills the base class's action list after InitializeComponent, so the designer-created
        ' controls already exist.
        m_actions = SetActionList()
        ' Adds the beta checkbox in code after the designer setup, because its position is
        ' computed from the current size of SubMenuPanel.
        InitBetaMetadataCheckbox() 'CC2012-22140

        'Add any initialization after the InitializeComponent() call.

    End Sub

#Region "Form Setup and Actions"

    'CC2012-22140
    Private Sub InitBetaMetadataCheckbox()
        ' Builds the checkbox by hand and pins it to the bottom-right corner of SubMenuPanel, so
        ' its state can be read by every generator through IncludeBetaMetadata.
        chkIncludeBetaMetadata = New CheckBox
        ' The bottom-right anchor keeps the checkbox at the same corner offset when the panel is
        ' resized.
        chkIncludeBetaMetadata.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Right)
        chkIncludeBetaMetadata.AutoSize = True
        chkIncludeBetaMetadata.Name = "chkIncludeBetaMetadata"
        Dim panelSize As System.Drawing.Size = SubMenuPanel.Size
        Dim checkSize As New System.Drawing.Size(142, 17)
        chkIncludeBetaMetadata.Size = checkSize
        ' Leaves a 5-pixel margin from the panel's bottom-right corner; for a 400x300 panel the
        ' box is placed at (400-142-5, 300-17-5) = (253, 278).
        chkIncludeBetaMetadata.Location = _
            New System.Drawing.Point(panelSize.Width - checkSize.Width - 5, panelSize.Height - checkSize.Height - 5)
        chkIncludeBetaMetadata.TabIndex = 2
        chkIncludeBetaMetadata.Text = "&Include Beta Metadata"
        chkIncludeBetaMetadata.UseVisualStyleBackColor = True
        ' Puts the checkbox at the front of the z-order so other panel contents do not cover it.
        chkIncludeBetaMetadata.BringToFront()

        SubMenuPanel.Controls.Add(chkIncludeBetaMetadata)
    End Sub

    ''' <summary>
    ''' Builds one ActionHelper per caption constant, each paired with a descriptive text, in the
    ''' order the actions are added.
    ''' </summary>
    Private Function SetActionList() As List(Of ActionHelper)
        Dim actionList As List(Of ActionHelper) = New List(Of ActionHelper)

        actionList.Add(CreateAction(mc_ImportMetadata, "Imports a generated metadata file."))
        actionList.Add(CreateAction(mc_GenerateSecurityLimits, "Imports default security limits."))
        actionList.Add(CreateAction(mc_GenerateMenus, "Generates a JSON file containing all menu items."))
        actionList.Add(CreateAction(mc_GenerateMenusFromUI, "Generates a JSON file containing all menu items using the cairs.net UI (slow - not recommended)."))
        actionList.Add(CreateAction(mc_GenerateMenuCode, "Generates menu code definitions from a menu metadata file."))
        actionList.Add(CreateAction(mc_GenerateSchema, "Generates a JSON file containing all table and view schema."))
        actionList.Add(CreateAction(mc_GenerateDeliveryOptions, "Generates a JSON file containing custom report delivery options."))
        actionList.Add(CreateAction(mc_GenerateExternalReportIntegration, "Generates a JSON file containing report integration options for systems outside of cairs.net, including Subscriber Portal."))
        actionList.Add(CreateAction(mc_GenerateCustomUILayout, "Generates Custom UI Layouts for cairs web."))
        actionList.Add(CreateAction(mc_RunDeveloperTests, "Runs developer tests on the server and returns results."))
        actionList.Add(CreateAction(mc_GenerateDataRules, "Generates data rules, which are used to control data fill between tables and fields."))

        Return actionList
    End Function

    ''' <summary>
    ''' Every current caller omits the image, so all actions get the Global_Changes_24 icon; the
    ''' caption is also the ActionItem key, which is what the dispatch switch compares.
    ''' </summary>
    Private Function CreateAction(ByVal keyAndCaption As String, ByVal description As String, Optional image As Bitmap = Nothing) As ActionHelper
        If image Is Nothing Then image = My.Resources.Images.Global_Changes_24
        Return New ActionHelper(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem(keyAndCaption, -1, Nothing), image, keyAndCaption, description)
    End Function

    ''' <summary>
    ''' Dispatches a chosen action key to its generator; any key not listed here falls through to
    ''' the base implementation.
    ''' </summary>
    Protected Overrides Sub DoAction_ManageCustomActionKey(actionKey As String)
        Select Case actionKey
            Case mc_ImportMetadata
                ' Metadata import is the only action here that does not read the beta checkbox.
                Dim importManager As New UICore.Metadata.ImportManager
                importManager.DoImport()
            Case mc_GenerateSecurityLimits
                SecurityLimitMetadata.GenerateMetadata(IncludeBetaMetadata)
            Case mc_GenerateMenus
                Dim menuGenerator As New MenuDefinitionMetadata(IncludeBetaMetadata)
                menuGenerator.GenerateMenuMetadata()
            Case mc_GenerateMenusFromUI
                Dim menuGenerator As New MenuDefinitionMetadataFromUI(IncludeBetaMetadata)
                menuGenerator.GenerateMenuMetadata()
            Case mc_GenerateMenuCode
                GenerateMenuCode.DoGenerate()
            Case mc_GenerateSchema
                SchemaMetadata.GenerateSchemaMetadata(IncludeBetaMetadata)
            Case mc_GenerateDeliveryOptions
                DeliveryOptionsMetaData.GenerateMetaData(IncludeBetaMetadata)
            Case mc_GenerateExternalReportIntegration
                ExternalReportIntegrationMetaData.GenerateMetaData(IncludeBetaMetadata)
            Case mc_GenerateCustomUILayout
                CustomUILayoutMetaData.GenerateMetaData(IncludeBetaMetadata)
            Case mc_RunDeveloperTests
                ' Developer tests run through a named server request; the returned text is shown
                ' only when TransferControl reports success.
                Dim state As New ModelState("SystemMetadataMain.UPDATE.RunDeveloperTests")
                If WinController.TransferControl(state, Me, True) Then
                    Dim returnMsg = StringManip.ObjectToString(state.HashTable("ReturnMessage"))
                    DisplayMessage.Show(returnMsg)
                End If
            Case mc_GenerateDataRules
                DataRuleMetadata.GenerateMetadata(IncludeBetaMetadata)
            Case Else
                MyBase.DoAction_ManageCustomActionKey(actionKey)
        End Select
    End Sub

    ''' <summary>
    ''' Reads the checkbox live, so each generator gets the state at the moment its action starts.
    ''' </summary>
    Private ReadOnly Property IncludeBetaMetadata As Boolean
        Get
            Return chkIncludeBetaMetadata.Checked
        End Get
    End Property

#End Region

#Region "Shared Methods Meta Generations"

    ''' <summary>
    ''' Holds the shared progress handlers; generators that inherit from it can attach them by name
    ''' to a Generate instance's progress events.
    ''' </summary>
    Friend Class CairsNetMetadataGeneration
        Friend Shared Sub DefaultProgressComplete()
            UICore.Metadata.TransferUtil.UpdateProgress("New Metadata Generation Process Complete")
        End Sub

        ''' <summary>
        ''' The parameter list matches the ProgressUpdate event so it can be attached with
        ''' AddHandler. Only a non-empty description is forwarded to the progress display; the
        ''' numeric values and the cancel flag are ignored.
        ''' </summary>
        Friend Shared Sub DefaultProgressUpdate(Optional value As Integer = 0, Optional description As String = Nothing, Optional maxValue As Integer = 0, Optional canCancel As Boolean? = Nothing)
            If Not String.IsNullOrEmpty(description) Then
                UICore.Metadata.TransferUtil.UpdateProgress(description)
            End If

        End Sub

    End Class

    ''' <summary>
    ''' Builds data rule metadata from the rule definitions in SchemaRule.AllRules, with no Generate
    ''' instance or progress handlers.
    ''' </summary>
    Private Class DataRuleMetadata
        ''' <summary>
        ''' Shared field overwritten on every call; it holds the flag from the most recent run only.
        ''' </summary>
        Private Shared IncludeBetaMetadata As Boolean

        Public Shared Sub GenerateMetadata(p_includeBetaMetadata As Boolean)
            IncludeBetaMetadata = p_includeBetaMetadata
            ' SelectFile proposes a default file name; a null or empty result means the user
            ' cancelled, and the method returns before any metadata is built.
            Dim selectFile = UICore.Metadata.TransferUtil.SelectFile("DataRuleMetadata.JSON")

            If String.IsNullOrEmpty(selectFile) Then Return

            'Generate the JSON
            Dim allMetaData = Framework.MetaAssoc.SchemaRule.AllRules.GenerateRuleMetadata

            'Send these files to the server where they will be reviewed and saved to the database.
            UICore.Metadata.TransferUtil.TransferAndSave(allMetaData, selectFile, AddressOf ActionCompleted)
        End Sub

        ''' <summary>
        ''' Completion callback for TransferAndSave: reports success in the progress text, or
        ''' reports the failure message and also opens an error form with the exception.
        ''' </summary>
        Private Shared Sub ActionCompleted(ByVal sender As Object, ByVal e As ModelState)
            If e.Exception Is Nothing Then
                UICore.Metadata.TransferUtil.UpdateProgress("Database update complete.")
            Else
                UICore.Metadata.TransferUtil.UpdateProgress("Error updating metadata: " & e.Exception.Message)
                DisplayMessage.ShowErrorForm(Nothing, e.Exception, ExceptionMessageBoxSymbol.Error, "")
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Builds security limit metadata with a Generate instance and forwards its progress events to
    ''' the shared handlers inherited from CairsNetMetadataGeneration.
    ''' </summary>
    Private Class SecurityLimitMetadata
        Inherits CairsNetMetadataGeneration
        Private Shared IncludeBetaMetadata As Boolean
        Public Shared Sub GenerateMetadata(p_includeBetaMetadata As Boolean)
            IncludeBetaMetadata = p_includeBetaMetadata
            Dim selectFile = UICore.Metadata.TransferUtil.SelectFile("SecurityMetadata.JSON")

            If String.IsNullOrEmpty(selectFile) Then Return
            ' Both handlers are attached before GenerateSecurityLimits is called, so any progress
            ' raised while it runs reaches the progress display.
            Dim gen As New Generate
            AddHandler gen.ProgressComplete, AddressOf DefaultProgressComplete
            AddHandler gen.ProgressUpdate, AddressOf DefaultProgressUpdate
            'Generate the JSON
            Dim allMetaData = gen.GenerateSecurityLimits

            'Send these files to the server where they will be reviewed and saved to the database.
            UICore.Metadata.TransferUtil.TransferAndSave(allMetaData, selectFile, AddressOf ActionCompleted)
        End Sub

        Private Shared Sub ActionCompleted(ByVal sender As Object, ByVal e As ModelState)
            If e.Exception Is Nothing Then
                UICore.Metadata.TransferUtil.UpdateProgress("Database update complete.")
            Else
                UICore.Metadata.TransferUtil.UpdateProgress("Error updating metadata: " & e.Exception.Message)
                DisplayMessage.ShowErrorForm(Nothing, e.Exception, ExceptionMessageBoxSymbol.Error, "")
            End If
        End Sub

    End Class
    ''' <summary>
    ''' Instance-based menu generator built on Generate; the instance keeps a per-run failure
    ''' dictionary whose count is reported after the transfer.
    ''' </summary>
    Private Class MenuDefinitionMetadata
        Inherits CairsNetMetadataGeneration

        Private IncludeBetaMetadata As Boolean
        ''' <summary>
        ''' Maps a menu key to its failure text; only its count is shown to the user.
        ''' </summary>
        Private m_dictFailed As Dictionary(Of String, String)

        Public Sub New(p_includeBetaMetadata As Boolean)
            IncludeBetaMetadata = p_includeBetaMetadata
            m_dictFailed = New Dictionary(Of String, String)
        End Sub
        Public Sub GenerateMenuMetadata()
            Dim selectFile = UICore.Metadata.TransferUtil.SelectFile("MenuMetadata.JSON")

            If String.IsNullOrEmpty(selectFile) Then Return

            ' The Finally block sets SuppressMessages back to False even when generation or the
            ' transfer throws.
            Try

                Dim gen As New Generate
                AddHandler gen.ProgressComplete, AddressOf DefaultProgressComplete
                AddHandler gen.ProgressUpdate, AddressOf DefaultProgressUpdate
                Dim allMetaData = gen.GenerateMenuMetadata

                'Send these files to the server where they will be reviewed and saved to the database.
                UICore.Metadata.TransferUtil.TransferAndSave(allMetaData, selectFile, AddressOf ActionCompleted)
            Finally

                DisplayMessage.SuppressMessages = False
            End Try


            ' The failure summary runs after the Finally block, so it is shown with message
            ' suppression already off.
            If m_dictFailed.Count > 0 Then
                DisplayMessage.Show(String.Format("Failed to generate metadata for {0} menu items due to an exception.", m_dictFailed.Count))
            End If
        End Sub
        ''' <summary>
        ''' Reports completion regardless of whether the ModelState carries an exception.
        ''' </summary>
        Private Sub ActionCompleted(ByVal sender As Object, ByVal e As ModelState)
            UICore.Metadata.TransferUtil.UpdateProgress("Operation complete")
        End Sub

        ''' <summary>
        ''' Collects data for one run. The Lst/Hs members accumulate across all menus; the per-menu
        ''' lists and sets are replaced by ResetPerMenuData.
        ''' </summary>
        Private Class MetaData
            Public LstMenu As New List(Of Meta.Menu.StandardMenuItem)
            Public LstDisplay As New List(Of Display.Standard)
            ''' <summary>
            ''' Case-insensitive set, so display keys that differ only in case count as the same
            ''' display.
            ''' </summary>
            Public HsAddedDisplay As New SortedSet(Of String)(StringComparer.OrdinalIgnoreCase)

            Public LstNewDisplay As List(Of Display.Standard)
            Public LstNewRecord As List(Of RecordModel)
            Private m_hsAddedSchema As HashSet(Of String)
            Private m_hsAddedRecord As HashSet(Of String)
            Public SupportsGlobalReport As Boolean
            Public LstRecord As New List(Of Record.RecordTemplate)
            Private HsAddedRecord As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            ''' <summary>
            ''' Must be called before AddDisplay, AddRecord or AlreadyAddedSchema, because the
            ''' per-menu lists and sets start out as Nothing.
            ''' </summary>
            Public Sub ResetPerMenuData()
                SupportsGlobalReport = False
                LstNewDisplay = New List(Of Display.Standard)
                LstNewRecord = New List(Of RecordModel)
                m_hsAddedSchema = New HashSet(Of String)
                m_hsAddedRecord = New HashSet(Of String)
            End Sub
            ''' <summary>
            ''' A display key is accepted once per run: a repeat is dropped from both lists, so a
            ''' shared display appears only in the new-display list of the first menu that added it.
            ''' </summary>
            Public Sub AddDisplay(metaDisplay As Display.Standard)
                If Not HsAddedDisplay.Add(metaDisplay.Key) Then Return

                LstDisplay.Add(metaDisplay)
                LstNewDisplay.Add(metaDisplay)
            End Sub

            ''' <summary>
            ''' Dedupes at two levels. The per-menu set uses the default case-sensitive comparer,
            ''' while the run-wide set ignores case. If "Abc" and then "ABC" are added in one menu,
            ''' both go to LstNewRecord but only "Abc" goes to LstRecord.
            ''' </summary>
            Public Sub AddRecord(metaRecord As Record.RecordTemplate, recordAssoc As Record.ChildTemplateAssociation)
                Dim newRecord As New RecordModel() With { _
                    .Template = metaRecord, _
                    .Assoc = recordAssoc _
                }
                If m_hsAddedRecord.Add(metaRecord.Key) = True Then
                    LstNewRecord.Add(newRecord)
                End If
                If Not HsAddedRecord.Add(metaRecord.Key) Then Return

                LstRecord.Add(metaRecord)
            End Sub

            ''' <summary>Avoid repeated processing of known schema definitions.</summary>
            Friend Function AlreadyAddedSchema(schRelated As IClsDataDefinition) As Boolean
                ' HashSet.Add returns False when the name is already present, so True here means
                ' this schema was already handled since the last reset.
                Return Not m_hsAddedSchema.Add(schRelated.TableOrViewName)
            End Function

        End Class
        ''' <summary>
        ''' Pairs a record template with the child association it was added under.
        ''' </summary>
        Public Class RecordModel
            Public Template As Record.RecordTemplate
            Public Assoc As Record.ChildTemplateAssociation
        End Class

    End Class
    ''' <summary>
    ''' Schema metadata comes from the server through a SELECT request rather than being built
    ''' locally, and is cached on the client before it is transferred.
    ''' </summary>
    Private Class SchemaMetadata
        Private Shared IncludeBetaMetadata As Boolean
        Public Shared Sub GenerateSchemaMetadata(p_includeBetaMetadata As Boolean)
            IncludeBetaMetadata = p_includeBetaMetadata
            Dim selectFile = UICore.Metadata.TransferUtil.SelectFile("SchemaMetadata.JSON")

            If String.IsNullOrEmpty(selectFile) Then Return
            Dim state As New ModelState("SystemMetadataMain.SELECT.GenerateSchema")
            ' The TransferControl result is not checked here; success is judged only by whether
            ' JsonData comes back.
            WinController.TransferControl(state)
            Dim metaJson As Meta.Util.MetaJSONStorage = state.HashTable("JsonData")
            ' No returned data means nothing is cached or transferred; the user gets a message and
            ' the method returns.
            If metaJson Is Nothing Then
                DisplayMessage.Show("Schema generation did not return any data.")
                Return
            End If
            'Add the returned data to the local cache.
            CacheReturnedData(metaJson)
            'Send these files to the server where they will be reviewed and saved to the database.
            UICore.Metadata.TransferUtil.TransferAndSave(metaJson, selectFile, AddressOf ActionCompleted)
        End Sub

        ''' <summary>
        ''' Copies only items whose MetadataCategory is 7 into ApplicationData.MetaTranslationData,
        ''' keyed by MetadataKey; null items and all other categories are skipped.
        ''' </summary>
        Private Shared Sub CacheReturnedData(jsonData As Meta.Util.MetaJSONStorage)

            For Each item In jsonData.PrimaryList
                If item Is Nothing Then Continue For
                Select Case item.MetadataCategory
                    Case 7
                        ApplicationData.MetaTranslationData.Item(item.MetadataKey) = item
                    Case Else
                        'Ignore
                End Select
            Next
        End Sub

        Private Shared Sub ActionCompleted(ByVal sender As Object, ByVal e As ModelState)
            If e.Exception Is Nothing Then
                UICore.Metadata.TransferUtil.UpdateProgress("Database update complete.")
            Else
                UICore.Metadata.TransferUtil.UpdateProgress("Error updating metadata: " & e.Exception.Message)
                DisplayMessage.ShowErrorForm(Nothing, e.Exception, ExceptionMessageBoxSymbol.Error, "")
            End If
        End Sub

        ''' <summary>
        ''' Schema accumulator. AddSchema uses Dictionary.Add, which throws ArgumentException on a
        ''' duplicate key, while AddTranslation silently ignores a repeated key (compared without
        ''' case).
        ''' </summary>
        Private Class MetaData
            Public LstSchema As New List(Of RootDefinition)

            Public DictSchema As New Dictionary(Of String, RootDefinition)

            Public LstTranslation As New List(Of FieldTranslation)
            Public HsAddedTranslation As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

            Public Sub AddSchema(value As RootDefinition)
                DictSchema.Add(value.Key, value)
                LstSchema.Add(value)
            End Sub
            Public Sub AddTranslation(value As FieldTranslation)
                If Not HsAddedTranslation.Add(value.Key) Then Return

                LstTranslation.Add(value)
            End Sub

        End Class

    End Class
    ''' <summary>
    ''' Same flow as the other Generate-based generators, but it does not inherit
    ''' CairsNetMetadataGeneration, so it declares its own identical progress handlers.
    ''' </summary>
    Private Class DeliveryOptionsMetaData
        Private Shared IncludeBetaMetadata As Boolean

        Public Shared Sub GenerateMetaData(p_includeBetaMetadata As Boolean)
            IncludeBetaMetadata = p_includeBetaMetadata
            Dim selectFile = UICore.Metadata.TransferUtil.SelectFile("DeliveryOptionMetaData.JSON")

            If String.IsNullOrEmpty(selectFile) Then Return
            Dim gen As New Generate
            AddHandler gen.ProgressComplete, AddressOf DefaultProgressComplete
            AddHandler gen.ProgressUpdate, AddressOf DefaultProgressUpdate
            'Generate the JSON
            Dim allMetaData = gen.GenerateDeliveryOptions

            'Send these files to the server where they will be reviewed and saved to the database.
            UICore.Metadata.TransferUtil.TransferAndSave(allMetaData, selectFile, AddressOf ActionCompleted)
        End Sub

        ''' <summary>
        ''' Private copy of the shared completion handler, used because this class does not inherit
        ''' it.
        ''' </summary>
        Private Shared Sub DefaultProgressComplete()
            UICore.Metadata.TransferUtil.UpdateProgress("New Metadata Generation Process Complete")
        End Sub

        ''' <summary>
        ''' Forwards only a non-empty description, like the shared handler.
        ''' </summary>
        Private Shared Sub DefaultProgressUpdate(Optional value As Integer = 0, Optional description As String = Nothing, Optional maxValue As Integer = 0, Optional canCancel As Boolean? = Nothing)
            If Not String.IsNullOrEmpty(description) Then
                UICore.Metadata.TransferUtil.UpdateProgress(description)
            End If

        End Sub

        Private Shared Sub ActionCompleted(ByVal sender As Object, ByVal e As ModelState)
            If e.Exception Is Nothing Then
                UICore.Metadata.TransferUtil.UpdateProgress("Database update complete.")
            Else
                UICore.Metadata.TransferUtil.UpdateProgress("Error updating metadata: " & e.Exception.Message)
                DisplayMessage.ShowErrorForm(Nothing, e.Exception, ExceptionMessageBoxSymbol.Error, "")
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Builds the external report integration definition through Generate, using the inherited
    ''' progress handlers.
    ''' </summary>
    Private Class ExternalReportIntegrationMetaData
        Inherits CairsNetMetadataGeneration

        Private Shared IncludeBetaMetadata As Boolean

        Public Shared Sub GenerateMetaData(p_includeBetaMetadata As Boolean)
            IncludeBetaMetadata = p_includeBetaMetadata
            Dim selectFile = UICore.Metadata.TransferUtil.SelectFile("ExternalReportIntegrationMetaData.JSON")

            If String.IsNullOrEmpty(selectFile) Then Return
            Dim gen As New Generate
            AddHandler gen.ProgressComplete, AddressOf DefaultProgressComplete
            AddHandler gen.ProgressUpdate, AddressOf DefaultProgressUpdate
            'Generate the JSON
            Dim allMetaData = gen.GenerateExternalIntegrationDefinition

            'Send these files to the server where they will be reviewed and saved to the database.
            UICore.Metadata.TransferUtil.TransferAndSave(allMetaData, selectFile, AddressOf ActionCompleted)
        End Sub

        Private Shared Sub ActionCompleted(ByVal sender As Object, ByVal e As ModelState)
            If e.Exception Is Nothing Then
                UICore.Metadata.TransferUtil.UpdateProgress("Database update complete.")
            Else
                UICore.Metadata.TransferUtil.UpdateProgress("Error updating metadata: " & e.Exception.Message)
                DisplayMessage.ShowErrorForm(Nothing, e.Exception, ExceptionMessageBoxSymbol.Error, "")
            End If
        End Sub

    End Class
    ''' <summary>
    ''' Builds custom UI layout metadata through Generate, using the inherited progress handlers.
    ''' </summary>
    Private Class CustomUILayoutMetaData
        Inherits CairsNetMetadataGeneration

        Private Shared IncludeBetaMetadata As Boolean

        Public Shared Sub GenerateMetaData(p_includeBetaMetadata As Boolean)
            IncludeBetaMetadata = p_includeBetaMetadata
            Dim selectFile = UICore.Metadata.TransferUtil.SelectFile("CustomUILayoutMetaData.JSON")

            If String.IsNullOrEmpty(selectFile) Then Return
            Dim gen As New Generate
            AddHandler gen.ProgressComplete, AddressOf DefaultProgressComplete
            AddHandler gen.ProgressUpdate, AddressOf DefaultProgressUpdate
            'Generate the JSON
            Dim allMetaData = gen.GenerateCustomUILayout

            'Send these files to the server where they will be reviewed and saved to the database.
            UICore.Metadata.TransferUtil.TransferAndSave(allMetaData, selectFile, AddressOf ActionCompleted)
        End Sub

        Private Shared Sub ActionCompleted(ByVal sender As Object, ByVal e As ModelState)
            If e.Exception Is Nothing Then
                UICore.Metadata.TransferUtil.UpdateProgress("Database update complete.")
            Else
                UICore.Metadata.TransferUtil.UpdateProgress("Error updating metadata: " & e.Exception.Message)
                DisplayMessage.ShowErrorForm(Nothing, e.Exception, ExceptionMessageBoxSymbol.Error, "")
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Reads an existing menu metadata file and shows the generated menu code in a text viewer;
    ''' nothing is sent to the server.
    ''' </summary>
    Private Class GenerateMenuCode
        Public Shared Sub DoGenerate()
            ' Proposes the same default name the menu generators write, so their output file can
            ' be chosen directly.
            Dim selectFile = UICore.Metadata.TransferUtil.SelectFile("MenuMetadata.JSON")
            If String.IsNullOrEmpty(selectFile) Then Return

            Dim codeGenerator As New Menu.MenuCodeGenerator()
            Dim writer As New TextWriter()

            codeGenerator.GenerateMenuCode(writer, selectFile, String.Empty)

            Dim frmViewer As New FrmTextViewer()
            ' The viewer is positioned relative to the main form before the text is shown.
            Main.PositionToMainForm(frmViewer)
            frmViewer.ShowText(writer.GetText(), "Generated Code Output")
        End Sub

        ''' <summary>
        ''' In-memory IMenuCodeWriter that buffers each written line. Inside GenerateMenuCode this
        ''' nested name takes precedence over any other TextWriter type.
        ''' </summary>
        Private Class TextWriter
            Implements Menu.IMenuCodeWriter

            Private m_builder As New StringBuilder()

            Public Sub WriteLine(value As String) Implements Menu.IMenuCodeWriter.WriteLine
                m_builder.AppendLine(value)
            End Sub

            Public Function GetText() As String
                Return m_builder.ToString()
            End Function

            ''' <summary>
            ''' Returns the buffered text, so the writer prints as its generated code.
            ''' </summary>
            Public Overrides Function ToString() As String
                Return GetText()
            End Function
        End Class
    End Class
#End Region


    ''' <summary>
    ''' Builds menu metadata by walking the live menu tree from the root. For each leaf it creates a
    ''' temporary instance of the menu's form and records the views it loads; kept menus are cached
    ''' and sent with one association per menu.
    ''' </summary>
    Private Class MenuDefinitionMetadataFromUI

        Private IncludeBetaMetadata As Boolean
        Private m_dictFailed As Dictionary(Of String, String)

        Public Sub New(p_includeBetaMetadata As Boolean)
            IncludeBetaMetadata = p_includeBetaMetadata
            m_dictFailed = New Dictionary(Of String, String)
        End Sub
        Public Sub GenerateMenuMetadata()
            Dim selectFile = UICore.Metadata.TransferUtil.SelectFile("MenuMetadata.JSON")

            If String.IsNullOrEmpty(selectFile) Then Return

            Try
                ' Suppresses message boxes while the temporary forms load data; the Finally block
                ' turns suppression off again.
                DisplayMessage.SuppressMessages = True

                Dim allMenuItems = Main.Menu.Menu.RootMenu
                Dim data As New MetaData()
                ' The recursive walk fills data.LstMenu with each parent ahead of its descendants;
                ' menus that end up with no children and no views are removed again.
                GenerateMenuMetadata(allMenuItems, data)

                UICore.Metadata.TransferUtil.UpdateProgress("Generating metadata.")
                'Send these files to the server where they will be reviewed and saved to the database.
                'Generate json
                Dim metaMenu As Meta.Util.MetaJSONStorage = Meta.Util.MetaJSONStorage.NewInit

                ' The initial instance is replaced on every pass by AddItem's result; a Nothing
                ' result skips caching that menu.
                Dim metaDTO As New Unique.DTO.Table.SystemMetadataMain.DTOBasic
                For Each item In data.LstMenu
                    metaDTO = metaMenu.AddItem(item, "")
                    If metaDTO Is Nothing Then Continue For
                    ' Caches the stored DTO in the application's menu metadata under the menu's
                    ' cleaned key.
                    Framework.SystemSetting.Data.ApplicationData.MetaMenuData(item.Key) = metaDTO
                Next

                Dim assocDTO As Unique.DTO.Table.SystemMetadataAssociation.DTOBasic
                ' One association per menu, with both parent and child category set to Menu; the
                ' parent key is the cleaned key and the child key is the raw DBKey.
                For Each metaItem In data.LstMenu
                    assocDTO = metaMenu.NewAssocDTO(True)
                    assocDTO.ParentCategory = CByte(Meta.Def.SystemMetadataCategory.Menu)
                    assocDTO.ChildCategory = assocDTO.ParentCategory
                    assocDTO.ParentKey = metaItem.Key
                    assocDTO.ChildKey = metaItem.DBKey
                Next

                UICore.Metadata.TransferUtil.TransferAndSave(metaMenu, selectFile, AddressOf ActionCompleted)
            Finally

                DisplayMessage.SuppressMessages = False
            End Try


            ' Reported after the Finally block, so the count is shown once messages are no longer
            ' suppressed.
            If m_dictFailed.Count > 0 Then
                DisplayMessage.Show(String.Format("Failed to generate metadata for {0} menu items due to an exception.", m_dictFailed.Count))
            End If
        End Sub

        ''' <summary>
        ''' Returns True only when the menu is kept, meaning it has at least one kept child or one
        ''' view. A False result removes the menu from LstMenu and keeps the parent from listing it.
        ''' Exceptions are recorded in m_dictFailed under the menu key.
        ''' </summary>
        Private Function GenerateMenuMetadata(menuItem As Utilities.Menu.MenuItem, data As MetaData) As Boolean
            Try
                ' Per-menu state is cleared for each item visited, including each recursive child.
                data.ResetPerMenuData()
                UICore.Metadata.TransferUtil.UpdateProgress("Generating menu: " & menuItem.FullPath)
                ' Hidden items return False, so the parent never lists them as children.
                If menuItem.HideOnStandardMenu Then
                    'We usually hide items on the standard menu only because they are linked and generated as part of another item.
                    Return False
                End If

                Dim metaMenu As New Meta.Menu.StandardMenuItem()

                metaMenu.DBKey = menuItem.Key
                ' Key and ParentKey are cleaned the same way, so a child's ParentKey matches its
                ' parent's Key, while DBKey keeps the raw key.
                metaMenu.Key = MetaBuilder.CleanKey(menuItem.Key, False)
                If menuItem.Parent IsNot Nothing Then
                    metaMenu.ParentKey = MetaBuilder.CleanKey(menuItem.Parent.Key, False)
                End If
                metaMenu.Caption = menuItem.Name
                metaMenu.Description = menuItem.Description

                ' Only menus without submenus get views; a leaf that yields no views returns False
                ' before it is ever added to LstMenu.
                If menuItem.SubMenu.Count = 0 Then
                    If Not GenerateMenuViews(metaMenu, menuItem, data) Then
                        Return False
                    End If
                End If

                ' Added before recursing, which places the parent ahead of its children in
                ' LstMenu.
                data.LstMenu.Add(metaMenu)

                For Each subMenu As Utilities.Menu.MenuItem In menuItem.SubMenu
                    If GenerateMenuMetadata(subMenu, data) Then
                        ' Only children that were kept are listed, using the same cleaned key
                        ' those children store as Key.
                        metaMenu.ChildMenuList.Add(MetaBuilder.CleanKey(subMenu.Key, False))
                    End If
                Next

                ' Chooses the control: "Standard" when custom reporting is flagged, otherwise
                ' "SubMenu" when children were kept, otherwise "Views". A tree form that supports
                ' custom reporting therefore gets "Standard" even if it has children.
                If data.SupportsGlobalReport Then
                    metaMenu.ControlKey = "Standard"
                ElseIf metaMenu.ChildMenuList.Any Then
                    metaMenu.ControlKey = "SubMenu"
                Else
                    metaMenu.ControlKey = "Views"
                End If

                If metaMenu.ChildMenuList.Any Then
                    Return True
                End If

                If metaMenu.ViewList.Any Then
                    Return True
                End If

                ' A menu with neither kept children nor views is removed again, so the caller and
                ' the JSON never see it.
                data.LstMenu.Remove(metaMenu)
                Return False
            Catch ex As Exception
                ' Keeps the full exception text and returns False, so a menu that fails is left
                ' out instead of ending the whole walk.
                m_dictFailed.Add(menuItem.Key, ex.ToString)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Creates a temporary instance of the menu's form with a throwaway nav control and loads
        ''' it. It then records views from tree child bands, from the form's declared views (or its
        ''' current state when none are declared) and from "Manage" custom action groups. Returns
        ''' whether any view was recorded.
        ''' </summary>
        Private Function GenerateMenuViews(metaMenu As Meta.Menu.StandardMenuItem, menuItem As Utilities.Menu.MenuItem, data As MetaData) As Boolean
            Dim formData As New NewCAIRSMenuFormEventArgs()
            Using navControl As New GroupNavControl()
                formData.NavControl = navControl
                formData.MenuItem = menuItem
                formData.DisplayOptionForForm = menuItem.FormDisplayOption

                Dim assistant As New FormClassAndInstance(menuItem)
                ' Both the temporary form and the nav control are disposed when these Using blocks
                ' end.
                Using frmMenu As CAIRSMenuForm = assistant.CreateTempInstance(formData)
                    Dim frmList As CAIRSMenuListForm = TryCast(frmMenu, CAIRSMenuListForm)
                    ' Forms that are not list forms, or that decline generation, produce no views,
                    ' so the menu is dropped.
                    If frmList Is Nothing Then Return False

                    If Not frmList.ShouldGenerateMenuItem Then Return False

                    ' Data is loaded and the form set up before any views or model states are read
                    ' from it.
                    frmList.LoadData()
                    frmList.SetUpForm()

                    Dim tree = TryCast(frmMenu, CAIRSMenuTreeForm)
                    ' Non-tree forms give Nothing through the null-conditional chain, so the flag
                    ' becomes False.
                    data.SupportsGlobalReport = If(tree?.MenuModel.SupportsCustomReporting, False)
                    Dim treeController = tree?.TreeControllerForForm
                    If treeController IsNot Nothing Then

                        If treeController.PrimaryBand.HasChildBand Then
                            For Each childBand In treeController.PrimaryBand.ChildBandList
                                TryAddLoadedView("Child band data", frmList, childBand.InitialModelState, metaMenu, data)
                            Next
                        End If
                    End If


                    If frmList.Views.Count > 0 Then
                        ' When the form declares views, the Basic Lookup view goes first if
                        ' included; then each declared view is switched in and its current state
                        ' recorded under the view's display name.
                        If frmList.IncludeBasicView Then
                            frmList.ChangeView("Basic Lookup")
                            TryAddLoadedView("Basic Lookup", frmList, frmList.CurrentModelState, metaMenu, data)
                        End If

                        For Each keyValue In frmList.Views
                            frmList.ChangeView(keyValue.Key)
                            TryAddLoadedView(keyValue.Value, frmList, frmList.CurrentModelState, metaMenu, data)
                        Next
                    Else
                        ' A form with no declared views contributes only its current state.
                        TryAddLoadedView("Standard", frmList, frmList.CurrentModelState, metaMenu, data)
                    End If
                    ' Takes the primary schema from the form when it provides one; otherwise uses
                    ' the first view whose schema is in the cached schema metadata and has a
                    ' Table.
                    If frmList.PrimaryRecordSchemaForMetadata IsNot Nothing Then
                        metaMenu.PrimaryTableSchemaKey = DirectCast(frmList.PrimaryRecordSchemaForMetadata, IClsDataDefinition).TableOrViewName
                    Else
                        For Each metaView In metaMenu.ViewList
                            If ApplicationData.MetaSchemaData.ContainsKey(metaView.SchemaKey) Then
                                Dim metaSchema = ApplicationData.GetSchemaItem(metaView.SchemaKey)
                                If metaSchema.Table IsNot Nothing Then
                                    metaMenu.PrimaryTableSchemaKey = metaSchema.Key
                                    Exit For
                                End If
                            End If
                        Next
                    End If

                    ' Makes sure the primary schema has a view. For primary key "Customer" with no
                    ' matching view, a view with ActionKey "Actions.Customer.LIST" and DisplayKey
                    ' "Customer.List" is inserted at the front.
                    If metaMenu.PrimaryTableSchemaKey IsNot Nothing Then
                        Dim hasSchema As Boolean = False
                        For Each metaView In metaMenu.ViewList
                            If metaView.SchemaKey = metaMenu.PrimaryTableSchemaKey Then
                                hasSchema = True
                                Exit For
                            End If
                        Next

                        If Not hasSchema Then
                            Dim newView As New Meta.Menu.MenuView()
                            newView.ActionKey = "Actions." & metaMenu.PrimaryTableSchemaKey & ".LIST"
                            newView.DisplayKey = metaMenu.PrimaryTableSchemaKey & ".List"

                            newView.SchemaKey = metaMenu.PrimaryTableSchemaKey
                            newView.ViewName = StringManip.FormatVariableNameForDisplay(metaMenu.PrimaryTableSchemaKey)

                            metaMenu.ViewList.Insert(0, newView)
                        End If
                    End If

                    ' Each custom action group starts a fresh per-menu reset, so schema dedupe
                    ' starts over for each group; SupportsGlobalReport is saved and restored
                    ' around the reset.
                    Dim loadedViews = frmMenu.Settings.ActionItems.CustomActionGroups
                    For Each customView In loadedViews
                        Dim supportsGlobalReport As Boolean = data.SupportsGlobalReport
                        data.ResetPerMenuData()
                        data.SupportsGlobalReport = supportsGlobalReport

                        Dim schemaName As String = customView.Group.ListActionKey
                        ' Groups are skipped when the key is empty or has no dot, or when the
                        ' caption does not start with "Manage". "Manage Rates" gives IndexOf 0 and
                        ' is kept; "Rates Manage" gives 6 and a null caption gives -1, so both are
                        ' skipped.
                        If String.IsNullOrEmpty(schemaName) Then Continue For
                        If Not schemaName.Contains(".") Then Continue For
                        If If(customView?.Group?.CustomCaption?.IndexOf("Manage", StringComparison.OrdinalIgnoreCase), -1) <> 0 Then Continue For

                        ' Asks the server for the group's list data on demand; the returned state
                        ' is read as a view.
                        Dim state As New ModelState(schemaName)
                        state.HashTable.Item("LoadOnDemand_Request") = True
                        WinController.TransferControl(state)
                        TryAddLoadedView(customView.Group.CustomCaption, frmList, state, metaMenu, data)

                    Next

                End Using
            End Using
            Return metaMenu.ViewList.Any
        End Function

        ''' <summary>
        ''' Turns one loaded model state into a menu view. It skips a missing state, a first table
        ''' with the default name, a table with no data definition, and a schema already recorded
        ''' since the last reset. Any failure is rethrown wrapped, so GenerateMenuMetadata records
        ''' it against the menu.
        ''' </summary>
        Private Sub TryAddLoadedView(viewName As String, frmList As CAIRSMenuListForm, modelData As ModelState, metaMenu As Meta.Menu.StandardMenuItem, data As MetaData)
            Dim newView As New Meta.Menu.MenuView()
            Try
                If modelData Is Nothing Then Return
                Dim ds As DataSet = DirectCast(modelData.HashTable("DataSet"), DataSet)
                Dim tbl As DataTable = ds.Tables(0)
                ' "Table" is the default name a DataSet fill gives an unmapped table, so no schema
                ' can be resolved from it.
                If tbl.TableName = "Table" Then Return

                Dim schRelated As IClsDataDefinition = Unique.CAIRS.Common.Schema.Utility.GetDataDefinition(tbl.TableName)
                If schRelated Is Nothing Then Return

                ' The schema is marked as seen before the view is built, so a second state for the
                ' same table adds nothing.
                If data.AlreadyAddedSchema(schRelated) Then
                    'skip already processed schema.
                    Return
                End If

                newView.SchemaKey = schRelated.TableOrViewName
                newView.ViewName = StringManip.FormatVariableNameForDisplay(schRelated.TableOrViewName)

                newView.ActionKey = modelData.ActionKey

                ' Uses the display key saved in the state when present; the fallback below covers
                ' an empty value.
                newView.DisplayKey = StringManip.ObjectToString(modelData.HashTable("LoadOnDemand_DisplayKeyForSave"))

                'Securty stuff
                newView.SecurityLimitList = frmList.GetMenuSecurityMetadata(newView.SchemaKey)
                newView.SearchGroup = Meta.MetaSearch.Group.NewFromUtilitySearch(DirectCast(modelData.HashTable("SearchController_SearchGroup"), Utilities.Search.Group), newView.SecurityLimitList)

                If String.IsNullOrEmpty(newView.DisplayKey) Then
                    ' Builds a fallback key from truncated parts: menu key "Billing" and schema
                    ' "Invoice" give "Auto.Billing.Invoice.List"; longer names are cut to 30 and
                    ' 50 characters and then trimmed.
                    newView.DisplayKey = "Auto." & Strings.Left(metaMenu.Key, 30).Trim & "." & Strings.Left(schRelated.TableOrViewName, 50).Trim & ".List"
                End If

                metaMenu.ViewList.Add(newView)
            Catch ex As Exception
                Throw New Exception("Error adding view.", ex)
            End Try

        End Sub

        ''' <summary>
        ''' Reports completion whether or not the ModelState carries an exception.
        ''' </summary>
        Private Sub ActionCompleted(ByVal sender As Object, ByVal e As ModelState)
            UICore.Metadata.TransferUtil.UpdateProgress("Operation complete")
        End Sub

        ''' <summary>
        ''' Holds the kept menus for the whole run, plus per-menu state that ResetPerMenuData
        ''' replaces; the schema set is Nothing until the first reset.
        ''' </summary>
        Private Class MetaData
            Public LstMenu As New List(Of Meta.Menu.StandardMenuItem)

            Private m_hsAddedSchema As HashSet(Of String)
            Public SupportsGlobalReport As Boolean

            Public Sub ResetPerMenuData()
                SupportsGlobalReport = False
                m_hsAddedSchema = New HashSet(Of String)
            End Sub

            ''' <summary>Avoid repeated processing of known schema definitions.</summary>
            Friend Function AlreadyAddedSchema(schRelated As IClsDataDefinition) As Boolean
                Return Not m_hsAddedSchema.Add(schRelated.TableOrViewName)
            End Function

        End Class

    End Class

End Class
