' Provides a dialog for adding one training-link entry to an XML-backed table, prefilled with the
' help key and caption passed to the constructor. On load it takes a blank dataset from
' TrainingLinksUtility, marks the help-key column read-only, binds the dataset to the add/modify
' display control and then writes default values into its first row. Saving first requires the
' control's required-field check and a URL check to pass. It then reloads the whole XML table,
' appends a copy of the edited row's values and writes the table back, closing the dialog only on
' success.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.InMemory
Imports Unique.CAIRS.Common.Schema
Imports Unique.Base.FormsEngine.Display
Imports Unique.Base.FormsEngine.Data
Imports Unique.Base.FormBase
Imports Unique.Base.Utilities
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.SqlServer.MessageBox
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO


Public Class Frm_TrainingLinksAddLinkDialog

#Region "  Class Members  "

    ''' <summary>
    ''' Blank dataset from TrainingLinksUtility; m_dt is its first table, and the dialog edits only
    ''' row 0 of it.
    ''' </summary>
    Private m_ds As DataSet
    Private m_dt As DataTable
    ''' <summary>
    ''' Schema helper whose Fn maps a field enum to its column name; used for each column lookup on
    ''' m_dt.
    ''' </summary>
    Private m_schTrainingLinks As New TrainingLinks

    Private m_FormCaption As String
    Private m_HelpKey As String

#End Region

#Region "  Class Methods  "

    Public Sub New(ByVal p_FormCaption As String, ByVal p_HelpKey As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_FormCaption = p_FormCaption
        m_HelpKey = p_HelpKey
    End Sub

    Private Sub Frm_TrainingLinksAddLinkDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Order matters: InitAMC binds m_ds, so the dataset must already exist and carry its
        ' read-only flags.
        InitDataSet()
        InitAMC()
    End Sub

    Private Sub InitDataSet()
        m_ds = TrainingLinksUtility.GetBlankDataSet
        m_dt = m_ds.Tables(0)
        SetReadOnlyColumns()
    End Sub

    Private Sub SetReadOnlyColumns()
        ' Flags each listed column as read-only through the display properties; with the current
        ' list, only the help key is affected.
        For Each column As String In GetReadOnlyColumns()
            Display.Properties.ColumnReadOnly(m_dt.Columns(column)) = True
        Next
    End Sub

    Private Function GetReadOnlyColumns() As List(Of String)
        Dim result As New List(Of String)

        result.Add(m_schTrainingLinks.Fn(TrainingLinks.Fields.Help_Key))

        Return result
    End Function

    Private Sub PopulateDefaultValues()
        ' Assumes the blank dataset already holds a row; on an empty table, Rows(0) throws.
        With m_dt.Rows(0)
            .Item(m_schTrainingLinks.Fn(TrainingLinks.Fields.Help_Key)) = m_HelpKey
            .Item(m_schTrainingLinks.Fn(TrainingLinks.Fields.Note)) = m_FormCaption
            .Item(m_schTrainingLinks.Fn(TrainingLinks.Fields.Creation_Date)) = Date.Now
            .Item(m_schTrainingLinks.Fn(TrainingLinks.Fields.Version)) = My.Application.Info.Version.ToString
            .Item(m_schTrainingLinks.Fn(TrainingLinks.Fields.Content_Type)) = 0
        End With
    End Sub

    Private Sub InitAMC()
        ' Initialize the AMC control
        AddModifyDisplayControl1.Initialize(m_ds, 0, False)
        ' Defaults are written after Initialize, into the same row the control was given.
        PopulateDefaultValues()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' AndAlso short-circuits, so the URL check runs only after the required-field check
        ' passes.
        If AddModifyDisplayControl1.ValidateAMCData(True, "Some required fields have not been filled out.  Please fill out all required fields before proceeding.") AndAlso AdditionalValidate() Then
            If DoSave() Then
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False when loading, appending or writing the XML fails, after showing an error that
    ''' wraps the original exception; the dialog then stays open.
    ''' </summary>
    Private Function DoSave() As Boolean
        Try
            Dim dtXML As DataTable = TrainingLinksUtility.GetDataTableFromXML
            ' Rows.Add assigns the copied values by position, so this relies on both tables having
            ' the same column count and order.
            dtXML.Rows.Add(m_dt.Rows(0).ItemArray)
            TrainingLinksUtility.SaveDataTableToXML(dtXML)
            ' The new entry exists only in the XML file, which is why the user is told to reopen
            ' the form to see it.
            DisplayMessage.ShowMessage(Me, "Successfully added the entry. Close and reopen the form to see the changes.", "Success", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New Exception("Unable to add the entry. Make sure that the XML file is checked out.", ex), ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try

        Return True
    End Function

    Private Sub AddModifyDisplayControl1_GridOverrideCellEditMode(ByVal columnName As String, ByRef cellEditMode As Infragistics.Win.UltraWinGrid.Activation) Handles AddModifyDisplayControl1.GridOverrideCellEditMode
        ' Compares against the enum member's name rather than Fn's result, so it matches only when
        ' the column name equals that name.
        If columnName = TrainingLinks.Fields.Help_Key.ToString Then
            ' ActivateOnly lets the cell be selected but not edited.
            cellEditMode = Activation.ActivateOnly
        End If
    End Sub

    Private Function AdditionalValidate() As Boolean
        Dim schTrainingLinks As New TrainingLinks

        ' A DBNull URL becomes an empty string through ToString before it is validated.
        Return TrainingLinksUtility.IsValidURL(m_dt.Rows(0)(schTrainingLinks.Fn(TrainingLinks.Fields.URL)).ToString, Me)
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

End Class
