' Main editor window for a bulk change project. It builds a ribbon with four view buttons, creates
' the general details form through the base class, and opens the source data, association and
' process forms as MDI children when they are first needed. The project's settings live in a
' BulkChangeProperties object. That object is read from the JSON in the Properties field of the
' details DataSet's first row after loading, and written back to that field on save. Change
' detection compares the current JSON with the JSON captured at load or at the last successful
' save. Field display names come from a field customization list that is fetched once and shared
' by all instances.
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports UICommon
Imports Unique.Utilities
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.Framework.BulkChange.Model
Imports Unique.Framework.BulkChange.Definition
Imports Unique.Framework.BulkChange
Imports MivaVik
Imports Unique.CAIRS.Common
Imports Unique.DTO.Table.FieldCustomization
Imports Unique.Meta

Public Class FrmBulkChangeMain
   Inherits FrmGenericEditMain
   ''' <summary>
   ''' Kept so that HasChanges and SaveAll can read and set its ForceSave flag.
   ''' </summary>
   Private m_FrmBulkChangeDetails As FrmBulkChangeDetails
   Private m_FrmBulkChangeSourceDataDetails As FrmBulkChangeSourceDataDetails
   Private m_FrmBulkChangeAssociation As FrmBulkChangeAssociation
   Private m_FrmBulkChangeProcessDetails As FrmBulkChangeProcessDetails

   ''' <summary>
   ''' Used only to turn a field enum into its column name.
   ''' </summary>
   Private m_schBulkChangeProject As New Unique.CAIRS.Common.Schema.BulkChangeProject
   ''' <summary>
   ''' Baseline JSON for change detection. It stays Nothing when the stored field is blank, so the
   ''' first comparison then reports a change because the serialized object is never empty.
   ''' </summary>
   Private m_InitialProperties As String
   Public BulkChangeProperties As New Unique.Framework.BulkChange.Model.BulkChangeProperties
   ''' <summary>
   ''' Starts from the default properties and is replaced together with BulkChangeProperties when
   ''' stored JSON is loaded.
   ''' </summary>
   Public Property SourceDataUtil() As BulkChange.SourceDataUtil = New CAIRS.BulkChange.SourceDataUtil(BulkChangeProperties)
   ''' <summary>
   ''' Shared across all instances and filled on first access. Nothing in this form ever clears it,
   ''' so later customization edits are not seen while the process runs.
   ''' </summary>
   Private Shared m_lstFieldCustomization As List(Of DTOBasic)

   Private Shared m_dictCustomFieldNameLookup As CompositeDictionary(Of DTOBasic, String)


   Public ReadOnly Property DS() As DataSet
      Get
         Return DirectCast(FrmDetailsValueInModelState("DataSet"), DataSet)
      End Get
   End Property

   ''' <summary>
   ''' Default indexer over the single project record, reading or writing the column for the field
   ''' in row 0 of table 0. It needs the details DataSet to be loaded with at least one row.
   ''' </summary>
   Default Public Property FieldValue(ByVal fld As Unique.CAIRS.Common.Schema.BulkChangeProject.Fields) As Object
      Get
         Return DS.Tables(0).Rows(0)(m_schBulkChangeProject.Fn(fld))
      End Get
      Set(ByVal value As Object)
         DS.Tables(0).Rows(0)(m_schBulkChangeProject.Fn(fld)) = value
      End Set
   End Property

   Public ReadOnly Property TargetKey() As BulkChangeTargetType
      Get
         ' Relies on implicit conversion of the stored column value to the enum.
         Return Me(Unique.CAIRS.Common.Schema.BulkChangeProject.Fields.Target)
      End Get
   End Property

   ''' <summary>
   ''' List of all defined FieldCustomization records.
   ''' </summary>
   ''' <value></value>
   Public ReadOnly Property FieldCustomizations() As List(Of DTOBasic)
      Get
         ' If loading fails, the list stays Nothing, so callers must allow for a Nothing result.
         If m_lstFieldCustomization Is Nothing Then LoadFieldCustomization()

         Return m_lstFieldCustomization
      End Get
   End Property

   ''' <summary>
   ''' lookup to find CustomFieldName from a DTOBasic instance, whose CustomFieldName value
   ''' may or may not be set. 
   ''' This lookup object will match on OriginalFieldName and TableName, ignoring
   ''' CustomFieldName.
   ''' </summary>
   ''' <value></value>
   Private ReadOnly Property CustomFieldNameLookup() As CompositeDictionary(Of DTOBasic, String)
      Get
         If m_dictCustomFieldNameLookup Is Nothing Then
            m_dictCustomFieldNameLookup = New CompositeDictionary(Of DTOBasic, String)(Function(x) x.OriginalFieldName, Function(x) x.TableName)
            ' A failed load leaves the list Nothing (and closes the form), so the lookup stays empty.
            For Each dto As DTOBasic In If(FieldCustomizations, New List(Of DTOBasic))
               m_dictCustomFieldNameLookup.Add(dto, dto.CustomFieldName)
            Next dto
         End If

         Return m_dictCustomFieldNameLookup
      End Get
   End Property


   ''' <summary>
   ''' returns FieldCustomization.CustomFieldName value found in this.FieldCustomizations,
   ''' or if not found then returns value of originalFieldName made pretty (by capitalizing
   ''' letters after underscores, etc.).
   ''' </summary>
   ''' <param name="tableName">name of table containing the original field (as returned from
   ''' SqlDbType.tableName</param>
   ''' <param name="originalFieldName">field name of the original field (e.g. abc_xyz_def)</param>
   ''' <returns></returns>
   Public Function GetCustomFieldName(tableName As String, originalFieldName As String) As String
      ' The probe carries only the two key parts. CustomFieldName is left unset because the lookup
      ' ignores it.
      Dim dto As New DTOBasic
      dto.OriginalFieldName = originalFieldName
      dto.TableName = tableName

      Dim customFieldName As String

      If CustomFieldNameLookup.TryGetValue(dto, customFieldName) Then
         Return customFieldName
      End If

      ' Reached when no customization matches both the table name and the original field name.
      Return StringManip.FormatVariableNameForDisplay(originalFieldName) 'default
   End Function


   Public Sub New(ByVal p_callBack As Callback, displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
      ' This call is required by the Windows Form Designer.
      MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.BulkChangeProject, GetSettings(displayOption), deleteFunction)
      InitializeComponent()
      ' Add any initialization after the InitializeComponent() call.
   End Sub

   Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
      ' Overrides the base factory so that the base form hosts this specific details form, while a
      ' reference to it is kept here.
      m_FrmBulkChangeDetails = New FrmBulkChangeDetails
      Return m_FrmBulkChangeDetails
   End Function

   ''' <summary>
   ''' Builds one "Show" group of four state buttons. Their keys match CustomKeys, and
   ''' ManageCustomActions dispatches them.
   ''' </summary>
   Private Shared Function GetSettings(displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
      Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("Bulk Change", displayOption)
      settings.FormDisplayOptions = displayOption

      settings.BeginNewGroup()
      settings.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Building_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
      settings.AddStateButtonTool(CustomKeys.ViewSourceData, "Source Data", My.Resources.Images.Sites_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
      settings.AddStateButtonTool(CustomKeys.ViewAssociation, "Association", My.Resources.Images.Frames_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
      settings.AddStateButtonTool(CustomKeys.ViewBulkChangeProcess, "Bulk Change", My.Resources.Images.Sites_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
      settings.FinishNewGroup("Show", "Show", False)

      Return settings
   End Function

   Public Shared Function RelatedActions() As ActionSecurityGroup
      Dim ags As New ActionSecurityGroup(New Unique.CAIRS.Common.Actions.BulkChangeProject)

      FrmActivityLogByRecord.RelatedActionsAdd(ags)

      Return ags
   End Function

   Private Class CustomKeys
      Public Const ViewAssociation As String = "ViewAssociation"
      Public Const ViewSourceData As String = "ViewSourceData"
      Public Const ViewDetails As String = "ViewDetails"
      Public Const ViewBulkChangeProcess As String = "ViewBulkChangeProcess"
   End Class

   Protected Overrides Sub ManageCustomActions(sender As Object, e As ToolClickEventArgs)

      ' Keys that are not listed here fall through without any action.
      Select Case e.Tool.Key
         Case CustomKeys.ViewDetails : ShowGeneralDetails()
         Case CustomKeys.ViewAssociation : ShowAssociation()
         Case CustomKeys.ViewSourceData : ShowSourceData()
         Case CustomKeys.ViewBulkChangeProcess : ShowBulkChangeProcess()
      End Select

   End Sub


   Private Sub ShowAssociation()

      ShowDetailsForm(m_FrmBulkChangeAssociation)
      ' Init runs on every click, including when an existing form is reused.
      m_FrmBulkChangeAssociation.Init()


   End Sub

   ''' <summary>
   ''' The form is passed ByRef, so the caller's field receives a newly created instance. A form
   ''' that was closed and disposed is recreated rather than shown again.
   ''' </summary>
   Private Sub ShowDetailsForm(Of T As {CAIRSDetailsFormBase, New})(ByRef frm As T)
      Dim f = frm
      If f Is Nothing OrElse f.IsDisposed Then
         ' The New constraint on T makes this parameterless creation possible.
         f = Activator.CreateInstance(Of T)
         f.MdiParent = Me 'Make it a child of this MDI form before showing it.
         frm = f
      End If
      ShowSubForm(f)
   End Sub

   Private Sub ShowGeneralDetails()
      ShowDetailsFromRibbon()
   End Sub

   Private Sub ShowSourceData()
      ShowDetailsForm(m_FrmBulkChangeSourceDataDetails)
   End Sub

   Private Sub ShowBulkChangeProcess()
      ShowDetailsForm(m_FrmBulkChangeProcessDetails)
   End Sub

   Protected Overrides Sub AfterDetailsLoaded(sender As Object, e As FrmGenericEditDetails.AfterDetailsLoadedEventArgs)
      ' The base class loads the DataSet first, so the indexer below can read the Properties
      ' column.
      MyBase.AfterDetailsLoaded(sender, e)

      Dim properties As String = StringManip.ObjectToCStr(Me(Unique.CAIRS.Common.Schema.BulkChangeProject.Fields.Properties))
      ' When the stored JSON is blank, the current objects and the baseline are left as they are.
      If Not String.IsNullOrWhiteSpace(properties) Then
         BulkChangeProperties = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Unique.Framework.BulkChange.Model.BulkChangeProperties)(properties)
         SourceDataUtil = New BulkChange.SourceDataUtil(BulkChangeProperties)
         m_InitialProperties = properties
      End If

   End Sub

   Private Sub LoadFieldCustomization()
      Dim tmpModelState As ModelState
      Try
         ' Requests the list through the controller and reads the result from the "ReturnValue"
         ' entry. Any failure shows an error and closes this form.
         tmpModelState = New ModelState("BulkChangeProject.LIST.FieldCustomization")
         WinController.TransferControl(tmpModelState)
         m_lstFieldCustomization = tmpModelState.GetValueFromHash(Of List(Of DTOBasic))("ReturnValue")

      Catch ex As Exception
         DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
         Close()
      End Try
   End Sub

   Friend Overrides Function HasChanges() As Boolean
      ' A set ForceSave answers true at once. Otherwise CheckForChanges may set ForceSave as a
      ' side effect, and only when neither reports a change does the base check decide.
      If Not m_FrmBulkChangeDetails.ForceSave Then
         If Not CheckForChanges() Then
            Return MyBase.HasChanges
         End If
      End If

      Return True
   End Function

   ''' <summary>
   ''' Serializes on every call and hands the JSON back through the ByRef parameter, so SaveAll
   ''' stores exactly the string it compared. It can set ForceSave but never clears it.
   ''' </summary>
   Private Function CheckForChanges(Optional ByRef properties As String = Nothing) As Boolean
      properties = Newtonsoft.Json.JsonConvert.SerializeObject(BulkChangeProperties)
      If m_InitialProperties <> properties Then
         m_FrmBulkChangeDetails.ForceSave = True
         Return True
      End If
      Return False
   End Function

   Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
      Dim properties As String = Nothing
      ' Example: loaded JSON {A} and edited settings {B} differ, so ForceSave becomes true and {B}
      ' is written to the field before the base save.
      CheckForChanges(properties)
      Me(Unique.CAIRS.Common.Schema.BulkChangeProject.Fields.Properties) = properties

      Dim success As Boolean = MyBase.SaveAll(closeAfterSave)

      ' After a failed save the baseline and ForceSave stay unchanged, so the edits are still
      ' reported as pending.
      If success Then
         m_InitialProperties = properties
         m_FrmBulkChangeDetails.ForceSave = False
      End If
      Return success
   End Function
End Class
