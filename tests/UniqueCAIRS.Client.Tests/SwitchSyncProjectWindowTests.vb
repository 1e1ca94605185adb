Imports System.Reflection

''' <summary>
''' The switch sync project window on a saved project, which its details form loads asynchronously, and the record
''' editor's save of the project's script when a switch was picked (the window empties the script).
''' </summary>
Public Class SwitchSyncProjectWindowTests

    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' Under Mono, which has no PresentationCore, the window's ShowForm (ListMenuReportsIfAvailable) leaves the WPF report
    ''' menu model failed to load, and a menu form whose base class is loaded after that fails with it (the base class holds
    ''' that model): the menu forms' base class is loaded first, as the program opens its menus before any record window.
    ''' </summary>
    Public Sub New()
        System.Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(CAIRS.CAIRSMenuForm).TypeHandle)
    End Sub

    ''' <summary>A saved project as SwitchSyncProject.SELECT gives it (the columns the window reads).</summary>
    Private Shared Function Project(action As Unique.DTO.Table.SwitchSyncProject.SwitchSyncAction) As DataSet
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add("SwitchSyncProject")
        t.Columns.Add("GUID", GetType(Guid)).AllowDBNull = False
        t.Columns.Add("ProjectName", GetType(String)).AllowDBNull = False
        t.Columns.Add("SwitchGUID", GetType(Guid)).AllowDBNull = False
        t.Columns.Add("ScriptGUID", GetType(Guid))
        t.Columns.Add("Action", GetType(Integer)).AllowDBNull = False
        t.Columns.Add("DataFilter", GetType(String))
        t.Columns.Add("ScriptDisplayAdvancedOptions", GetType(Boolean))
        t.Rows.Add(Guid.NewGuid, "Sync72", Guid.NewGuid, DBNull.Value, CInt(action), DBNull.Value, DBNull.Value)
        ds.AcceptChanges()
        Return ds
    End Function

    ''' <summary>The window's details form, whose load of a saved record starts and ends later (as LoadDetailsAsync's does).</summary>
    Private Class DetailsLoadingLater
        Inherits CAIRS.Frm_SwitchSyncProjectGeneralDetails

        Public Sub New()
            MyBase.New(Nothing)
        End Sub

        Public Overrides Function LoadDetails(detailRecordValue As Object, detailRecordStateKey As String) As Boolean
            m_isLoadingAsync = True
            Return True
        End Function

        ''' <summary>The load ends: the record is in the record editor and AfterDataLoadedAsync is raised, as LoadDetailsAsyncCompleted does.</summary>
        Public Sub LoadEnds(record As DataSet)
            Amc(Me).Initialize(record, 0, False)
            OnAfterDataLoadedAsync(New CAIRS.AfterDataLoadedAsyncEventArgs With {.Successful = True})
        End Sub
    End Class

    Private Class Window
        Inherits CAIRS.Frm_SwitchSyncProjectMain

        Public ReadOnly Details As New DetailsLoadingLater

        Public Sub New()
            MyBase.New(Nothing, 0, Nothing, Nothing)
        End Sub

        Protected Overrides Function CreateDetailsForm() As CAIRS.FrmGenericEditDetails
            Return Details
        End Function
    End Class

    ''' <summary>The record editor of a details form (Friend in the client).</summary>
    Private Shared Function Amc(form As CAIRS.FrmGenericEditDetails) As CAIRS.AddModifyDisplayControl
        Return DirectCast(GetType(CAIRS.FrmGenericEditDetails).GetProperty("amcDetails", Any).GetValue(form), CAIRS.AddModifyDisplayControl)
    End Function

    <Fact>
    Public Sub ASavedProjectReopensAndGetsItsActionsViewWhenItsLoadEnds()
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using window As New Window
                ' The menu's open (a double click): ShowForm with the project's key; the load has only started.
                Assert.True(window.ShowForm(Guid.NewGuid))

                window.Details.LoadEnds(Project(Unique.DTO.Table.SwitchSyncProject.SwitchSyncAction.Run_Script_Only))

                ' The window's after-load steps ran on the loaded project: a script-only project hides the data filter.
                Assert.True(Amc(window.Details).TheGrid.DisplayLayout.Bands(0).Columns("DataFilter").Hidden)
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
        End Try
    End Sub

    <Fact>
    Public Sub AProjectsEmptiedScriptIsSavedAsNoScript()
        Dim record As DataSet = Project(Unique.DTO.Table.SwitchSyncProject.SwitchSyncAction.Port)
        Using amc As New CAIRS.AddModifyDisplayControl
            amc.Initialize(record, 0, False)
            ' A switch picked: the window's AfterCellUpdate empties the script for the switch's list.
            amc.TheGrid.Rows(0).Cells("ScriptGUID").Value = Guid.Empty
            amc.CurrentFieldValue("ProjectName") = "Sync72 renamed"

            ' The save is sent to an action that does not exist: what matters is the record as the save sends it. The facade
            ' turns the configuration to the machine's under Mono (its SOAP client): the process keeps its own for the other tests.
            Dim configSystem As FieldInfo = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", BindingFlags.Static Or BindingFlags.NonPublic)
            Dim ownConfiguration As Object = configSystem.GetValue(Nothing)
            Assert.ThrowsAny(Of Exception)(Function() amc.Save("NoSuchAction.UPDATE", False, True))
            configSystem.SetValue(Nothing, ownConfiguration)

            Assert.Equal(DBNull.Value, record.Tables(0).Rows(0)("ScriptGUID"))
        End Using
    End Sub

End Class
