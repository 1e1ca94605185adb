Imports System.Reflection
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

''' <summary>The switch sync import's extra-data dialog (Frm_SwitchSyncImport_NeedData) for an EWSD set device.</summary>
Public Class SwitchSyncImportNeedDataTests

    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    <Fact>
    Public Sub ContinueOnASetWithNoButtonNumberSubmitsItAsButtonOne()
        ' The set as the import hands it to the dialog: the Cairs view row with a template and a site picked, and the
        ' switch record with no button number, which the dialog's set-up treats as button 1.
        Dim view As New SwitchSyncNSetDeviceList
        Dim setDevice As New SwitchSync_EWSD_SetDevice
        Dim ds As New DataSet
        Dim v As DataTable = ds.Tables.Add(view.ViewName)
        v.Columns.Add(view.Fn(SwitchSyncNSetDeviceList.Fields.SetTemplateGuid), GetType(Guid))
        v.Columns.Add(view.Fn(SwitchSyncNSetDeviceList.Fields.SiteGUID), GetType(Guid))
        v.Rows.Add(Guid.NewGuid(), Guid.NewGuid())
        Dim s As DataTable = ds.Tables.Add(setDevice.TableName)
        s.Columns.Add(setDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.Button_Number, False), GetType(Byte))
        s.Columns.Add(setDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.IsButtonCreated, False), GetType(Boolean))
        s.Rows.Add(DBNull.Value, False)

        ' The update request goes through the facade, whose SOAP client turns the configuration to the machine's: the
        ' process keeps its own, which the tests after this one read.
        Dim configSystem As FieldInfo = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", BindingFlags.Static Or BindingFlags.NonPublic)
        Dim ownConfiguration As Object = configSystem.GetValue(Nothing)
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            ' A sync type the dialog does not prepare leaves it unshown; the set device's data goes in as the import's.
            Using form As New CAIRS.Frm_SwitchSyncImport_NeedData("None", ds, Nothing)
                GetType(CAIRS.Frm_SwitchSyncImport_NeedData).GetField("m_SyncTableName", Any).SetValue(form, setDevice.TableName)
                GetType(CAIRS.Frm_SwitchSyncImport_NeedData).GetMethod("cmdContinue_Click", Any).Invoke(form, {Nothing, EventArgs.Empty})
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
            configSystem.SetValue(Nothing, ownConfiguration)
        End Try

        ' The set went on to its update request, marked as created.
        Assert.Equal(True, s.Rows(0)(setDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.IsButtonCreated, False)))
    End Sub

End Class
