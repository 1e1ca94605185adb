Imports Unique.CAIRS.Common.Actions

''' <summary>The summary tree menus: a summary view loads the kind's summary list, its records below it.</summary>
Public Class SummaryTreeMenuTests

    <Fact>
    Public Sub ASummaryTreeMenuLoadsTheSummaryListOfItsKindWithTheListBelowIt()
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            ' Created as FormClassAndInstance creates a menu form; its first view is a summary.
            Using form As New CAIRS.FrmTCOSeesControlNumsMenu(New CAIRS.NewCAIRSMenuFormEventArgs())
                form.Show()
                form.LoadData()
                Dim tree = form.TreeControllerForForm
                Assert.Equal(TollTicketControlNumbersTCO.ListSummary, tree.PrimaryBand.Actions.ListActionKey)
                Assert.Equal(TollTicketControlNumbersTCO.List, tree.PrimaryBand.ChildBandList.Single().Actions.ListActionKey)
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
        End Try
    End Sub

    <Fact>
    Public Sub TheTcoControlNumbersMenuListsTheTcoRecordsItsEntryRequiresAndOffersNoNewOrDelete()
        Using form As New CAIRS.FrmTTControlNumsMenu(New CAIRS.NewCAIRSMenuFormEventArgs())
            Assert.Equal(CAIRS.FrmTTControlNumsMenu.RelatedActions().ActionKeysRequired, form.ActionKeysRequired)
            Assert.False(form.AddSupported)
            Assert.False(form.DeleteSupported)
        End Using
    End Sub

End Class
