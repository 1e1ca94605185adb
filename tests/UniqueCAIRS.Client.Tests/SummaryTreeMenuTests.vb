Imports Unique.CAIRS.Common.Actions

''' <summary>The summary tree menus: a summary view loads the kind's summary list, its records below it.</summary>
Public Class SummaryTreeMenuTests

    ''' <summary>
    ''' The menu as FormClassAndInstance creates it, building its tree as InitForm does before the load (the load
    ''' itself goes through the client facade, whose web service client turns the test process to the machine's
    ''' configuration under Mono, as StartupManagerTests notes).
    ''' </summary>
    Private Class TcoSummaryMenu
        Inherits CAIRS.FrmTCOSeesControlNumsMenu

        Public Sub New()
            MyBase.New(New CAIRS.NewCAIRSMenuFormEventArgs())
        End Sub

        Public Function BuildTree() As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
            Dim tree = CreateTreeController(ListActionKey)
            CreateTreeControllerChildBands(tree)
            Return tree
        End Function
    End Class

    <Fact>
    Public Sub ASummaryTreeMenuLoadsTheSummaryListOfItsKindWithTheListBelowIt()
        ' Its first view is a summary.
        Using form As New TcoSummaryMenu()
            Dim tree = form.BuildTree()
            Assert.Equal(TollTicketControlNumbersTCO.ListSummary, tree.PrimaryBand.Actions.ListActionKey)
            Assert.Equal(TollTicketControlNumbersTCO.List, tree.PrimaryBand.ChildBandList.Single().Actions.ListActionKey)
        End Using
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
