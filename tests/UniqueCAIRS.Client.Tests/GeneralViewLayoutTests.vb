Imports System.Reflection
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' A record window's General view: the switch sync project window docks its details Fill again after showing them as its
''' maximized MDI child, and they settle (under Mono they looped in layout, and the window froze).
''' </summary>
Public Class GeneralViewLayoutTests

    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>The menu forms' base class is loaded first (see SwitchSyncProjectWindowTests).</summary>
    Public Sub New()
        System.Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(CAIRS.CAIRSMenuForm).TypeHandle)
    End Sub

    ''' <summary>The window's details form, loading a saved Port project (the columns the window reads).</summary>
    Private Class Details
        Inherits CAIRS.Frm_SwitchSyncProjectGeneralDetails
        Public Sub New()
            MyBase.New(Nothing)
        End Sub
        Public Overrides Function LoadDetails(detailRecordValue As Object, detailRecordStateKey As String) As Boolean
            Dim ds As New DataSet
            Dim t As DataTable = ds.Tables.Add("SwitchSyncProject")
            t.Columns.Add("GUID", GetType(Guid))
            t.Columns.Add("SwitchGUID", GetType(Guid))
            t.Columns.Add("Action", GetType(Integer))
            t.Columns.Add("DataFilter", GetType(String))
            t.Columns.Add("ScriptDisplayAdvancedOptions", GetType(Boolean))
            t.Rows.Add(detailRecordValue, Guid.NewGuid, CInt(Unique.DTO.Table.SwitchSyncProject.SwitchSyncAction.Port), DBNull.Value, DBNull.Value)
            ds.AcceptChanges()
            DirectCast(GetType(CAIRS.FrmGenericEditDetails).GetProperty("amcDetails", Any).GetValue(Me), CAIRS.AddModifyDisplayControl).Initialize(ds, 0, False)
            GetType(CAIRS.FrmGenericEditDetails).GetProperty("ModelState", Any).SetValue(Me, New Unique.Utilities.ModelState("SwitchSyncProject.SELECT"))
            Return True
        End Function
    End Class

    Private Class Window
        Inherits CAIRS.Frm_SwitchSyncProjectMain
        Public ReadOnly Shown As New Details
        Public Sub New()
            MyBase.New(Nothing, 0, Nothing, Nothing)
        End Sub
        Protected Overrides Function CreateDetailsForm() As CAIRS.FrmGenericEditDetails
            Return Shown
        End Function
        Public Sub Click(ByVal key As String)
            ManageCustomActions(Me, New ToolClickEventArgs(New StateButtonTool(key), Nothing))
        End Sub
    End Class

    Private Shared Sub Pump()
        For i As Integer = 1 To 40
            Application.DoEvents()
            Threading.Thread.Sleep(25)
        Next
    End Sub

    <Fact>
    Public Sub TheDetailsSettleWhenGeneralIsClicked()
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using window As New Window
                Assert.True(window.ShowForm(Guid.NewGuid))
                Pump()
                Dim resizes As Integer
                ' A layout loop keeps resizing the details; past 200 resizes they are undocked so the test ends.
                AddHandler window.Shown.SizeChanged, Sub()
                                                         resizes += 1
                                                         If resizes > 200 Then window.Shown.Dock = DockStyle.None
                                                     End Sub
                window.Click("ViewDetails")
                Pump()
                Assert.True(resizes < 50, resizes & " resizes")
                Dim settled As Integer = resizes
                Pump()
                Assert.Equal(settled, resizes)
                Assert.Equal(FormWindowState.Maximized, window.Shown.WindowState)
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
        End Try
    End Sub

End Class
