' Opens the custom report window for creating, importing or copying a report, each behind a
' permission check. Only creation is held back until metadata has loaded. BeginCreateCustomReport
' asks WaitForMetaDataToLoad, which queues a closure that repeats the same call and shows a shared
' progress form when schema or translation data is empty. MetadataLoaded later runs the queue once
' translation, schema and menu data are all present. The queue and progress form are shared static
' state, so queued requests only run if MetadataLoaded is called after the data arrives.
Imports Unique.Utilities
Imports Unique.CAIRS.WPF
Imports Unique.CAIRS.WPF.Areas.Reporting
Imports Unique.Meta.DBSchema
Imports Unique.Meta
Imports Unique.Meta.Def
Imports Unique.Framework.SystemSetting.Data
Imports Microsoft.SqlServer.MessageBox
Imports System.Windows

Namespace UICore
Public Class GlobalCustomReport

    ''' <summary>
    ''' Nothing while no request is waiting. WaitForMetaDataToLoad creates it on first use, and
    ''' MetadataLoaded detaches it before running its callbacks.
    ''' </summary>
    Private Shared LstWait As List(Of WaitComplete)
    Private Shared m_frmProgress As FrmCoreProgressNotification

    ''' <summary>
    ''' Menu data is also required here, although WaitForMetaDataToLoad only checks schema and
    ''' translation data. While any of the three is empty the queue is kept, but the Finally block
    ''' still runs on those early returns and closes the progress form.
    ''' </summary>
    Public Shared Sub MetadataLoaded()
        Dim myList As List(Of WaitComplete)
        Try
            myList = LstWait
            If myList Is Nothing Then
                Return
            End If
            Dim translationCollection = ApplicationData.MetaTranslationData
            If translationCollection Is Nothing OrElse Not translationCollection.Any Then
                Return
            End If
            Dim schemaCollection = ApplicationData.MetaSchemaData
            If schemaCollection Is Nothing OrElse Not schemaCollection.Any Then
                Return
            End If
            Dim menuCollection = ApplicationData.MetaMenuData
            If menuCollection Is Nothing OrElse Not menuCollection.Any Then
                Return
            End If
            ' The field is cleared before the loop so that each callback re-entering
            ' BeginCreateCustomReport sees an empty queue. Anything queued again starts a new list
            ' instead of changing the one being enumerated.
            LstWait = Nothing
            For Each eachWait In myList
                eachWait.Invoke()
            Next
        Catch ex As Exception
            ' An exception from one callback ends the loop. Callbacks after it are not run, and
            ' because the list was already detached they are not retried.
            FrmCoreProgressNotification.ShowForError(New ApplicationException("Failed to manage metadata loaded events.  Unable to complete the requested action.", ex))
        Finally
            If Not m_frmProgress Is Nothing AndAlso m_frmProgress.Visible Then
                m_frmProgress.CloseWithDelay()
            End If
            m_frmProgress = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Returns True when the caller must stop because its request has been queued. Only one
    ''' progress form is created while it stays visible, so several queued requests share it.
    ''' </summary>
    Private Shared Function WaitForMetaDataToLoad(myWaitComplete As WaitComplete) As Boolean
        Dim waitMode As Boolean = False

        Dim schemaCollection = ApplicationData.MetaSchemaData
        waitMode = waitMode OrElse schemaCollection Is Nothing OrElse Not schemaCollection.Any
        Dim translationCollection = ApplicationData.MetaTranslationData
        waitMode = waitMode OrElse translationCollection Is Nothing OrElse Not translationCollection.Any
        If waitMode Then
            'add to wait list here
            If LstWait Is Nothing Then LstWait = New List(Of WaitComplete)
            LstWait.Add(myWaitComplete)

            If m_frmProgress Is Nothing OrElse Not m_frmProgress.Visible Then
                m_frmProgress = New FrmCoreProgressNotification
                m_frmProgress.ShowProgress("Waiting for requested data to load.")
            End If

        End If
        Return waitMode

    End Function

    Public Shared Sub BeginCreateCustomReport(parentKey As String, reportType As SystemMetadataCategory, generateReportPointer As ReportActionCallback, e As ReportActionArgs)

        'If the metacache manager is working...
        If WaitForMetaDataToLoad(
            Sub()
                ' The closure captures all four arguments, so the deferred run repeats exactly the
                ' original request.
                BeginCreateCustomReport(parentKey, reportType, generateReportPointer, e)
            End Sub) Then
            Return
        End If

        Try
            If PermissionHelper.ActionAllowed("GlobalCustomReport.SELECT", True) Then
                Dim frm As New FrmCustomReport(generateReportPointer)
                Main.PositionToMainForm(frm)
                frm.ShowNew(parentKey, reportType, e)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub
    Public Shared Sub BeginImportCustomReport(menuKey As String, reportType As SystemMetadataCategory, generateReportPointer As ReportActionCallback)
        Try
            If PermissionHelper.ActionAllowed("GlobalCustomReport.INSERT", True) Then
                Dim frm As New FrmCustomReport(generateReportPointer)
                Main.PositionToMainForm(frm)
                frm.ShowImportFile(menuKey, reportType)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds a default view as an editable custom report. It expects
    ''' modelData.HashTable("DataSet") to hold a DataSet whose first table is named after a known
    ''' schema item.
    ''' </summary>
    Public Shared Sub BeginCopyDefaultView(metaMenuKey As String, viewName As String, modelData As ModelState, generateReportPointer As ReportActionCallback)
        If Not PermissionHelper.ActionAllowed("GlobalCustomReport.SELECT", False) Then
            Return
        End If
        If modelData Is Nothing OrElse modelData.Exception IsNot Nothing Then
            Return
        End If
        Dim data = DirectCast(modelData.HashTable("DataSet"), DataSet)
        Dim table = data.Tables(0)
        Dim vm As New CustomReportViewModel(metaMenuKey, SystemMetadataCategory.View, Nothing, Nothing)
        vm.ReportName = "Copy of " + viewName

        Dim schema = ApplicationData.GetSchemaItem(table.TableName)
        Dim dest As New Report.ViewModel.SourceItem(schema)
        ' The report view is chosen by schema key. If no view in the definition data matches, the
        ' copy is abandoned with a message.
        For Each view In vm.ViewList
            If view.SchemaKey = schema.Key Then
                vm.SelectedView = view
                Exit For
            End If
        Next
        If vm.SelectedView Is Nothing Then
            DisplayMessage.Show("The selected default view cannot be found in the definition data.  Unable to copy.")
            Return
        End If
        'populate the available fields
        Dim available = vm.IncludedSource.First.Value
        Dim translationErrorCount = 0
        Dim lookup = schema.GetFieldLookup
        Dim availableFields = available.GetFieldLookup
        ' Hidden columns are skipped, and visible columns with no schema field are only counted.
        ' For example, with 5 visible columns and 1 unknown, 4 fields are added to Display and the
        ' warning is shown once.
        For Each column As DataColumn In table.Columns
            If Not Unique.CAIRS.Common.Display.Properties.ColumnVisible(column, True) Then
                Continue For
            End If
            Dim field = lookup.TryGetField(column.ColumnName)
            If field Is Nothing Then
                translationErrorCount += 1
                Continue For
            End If

            Dim availableField = availableFields.Item(field.Name)
            vm.Display.Add(availableField)
        Next
        ' The count is used as a Boolean, so any non-zero value shows the message.
        If translationErrorCount Then
            DisplayMessage.Show("One or more fields could not be translated into the report.  These fields will need to be added manually.")
        End If
        Dim frm As New FrmCustomReport(generateReportPointer)
        Main.PositionToMainForm(frm)
        frm.ShowForCopy(vm)
    End Sub
    Private Delegate Sub WaitComplete()

End Class
End Namespace
