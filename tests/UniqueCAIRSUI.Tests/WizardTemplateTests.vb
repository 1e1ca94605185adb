' Hosts a WizardTemplate holding WizardPage items on a shown form and drives it through its
' buttons, which are found by control name. The tests check that Next makes the following page
' current and visible, raises OnMoveNext with it, and hides the old page. They also check that
' each page's Has…Button flags set the enabled state of the matching buttons, even when changed
' later, and that StartItemIndex is clamped to the last page.
Imports MivaVik

<Collection("WinForms")>
Public Class WizardTemplateTests

    Private Shared Function Wizard(form As Form, ParamArray pages As WizardPage()) As WizardTemplate
        Dim wiz As New WizardTemplate With {.Dock = DockStyle.Fill}
        For Each page As WizardPage In pages
            wiz.Pages.Add(page)
        Next
        form.Controls.Add(wiz)
        ' StartItemIndex is set only after every page is in the collection, so index 0 selects the
        ' first page as current.
        wiz.StartItemIndex = 0
        form.Show()
        Return wiz
    End Function

    Private Shared Function Button(wiz As WizardTemplate, name As String) As Button
        ' Find searches nested controls too and takes the first match; with no control of that
        ' name the index throws, and a match that is not a Button fails the cast.
        Return CType(wiz.Controls.Find(name, True)(0), Button)
    End Function

    <Fact>
    Public Sub Next_ShowsTheNextPage_AndRaisesOnMoveNext()
        Using form As New Form()
            Dim first As New WizardPage With {.HeaderCaption = "First", .HasPreviousButton = False}
            Dim second As New WizardPage With {.HeaderCaption = "Second", .HasNextButton = False, .HasFinishButton = True}
            Dim wiz As WizardTemplate = Wizard(form, first, second)
            Dim moved As WizardPage = Nothing
            AddHandler wiz.OnMoveNext, Sub(p) moved = p

            Button(wiz, "btnNext").PerformClick()

            Assert.Same(second, moved)
            Assert.Same(second, wiz.CurrentPage)
            Assert.True(second.Visible)
            Assert.False(first.Visible)
            ' The Finish and Next buttons follow the flags of the page just shown, not those of
            ' the first page.
            Assert.True(Button(wiz, "btnFinish").Enabled)
            Assert.False(Button(wiz, "btnNext").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Next_OnTheLastPage_StaysThere()
        Using form As New Form()
            Dim only As New WizardPage With {.HeaderCaption = "Only"}
            Dim wiz As WizardTemplate = Wizard(form, only)
            Dim movedCount As Integer = 0
            AddHandler wiz.OnMoveNext, Sub(p) movedCount += 1

            Button(wiz, "btnNext").PerformClick()

            ' With a single page Next has nowhere to go, so no event is raised and the current
            ' page stays the same.
            Assert.Equal(0, movedCount)
            Assert.Same(only, wiz.CurrentPage)
        End Using
    End Sub

    <Fact>
    Public Sub ChangingTheCurrentPagesFlag_UpdatesItsButton()
        Using form As New Form()
            Dim page As New WizardPage With {.HasCancelButton = True}
            Dim wiz As WizardTemplate = Wizard(form, page)

            ' The flag changes after the page is already current, so the Cancel button has to
            ' track the live page rather than its state when the wizard started.
            page.HasCancelButton = False

            Assert.False(Button(wiz, "btnCancel").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub StartItemIndexPastTheLastPage_StartsOnTheLastPage()
        Using form As New Form()
            Dim first As New WizardPage With {.HeaderCaption = "First"}
            Dim last As New WizardPage With {.HeaderCaption = "Last"}
            Dim wiz As WizardTemplate = Wizard(form, first, last)

            ' 5 is past the last index, 1, so the wizard lands on the last page and shows it.
            wiz.StartItemIndex = 5

            Assert.Same(last, wiz.CurrentPage)
            Assert.True(last.Visible)
        End Using
    End Sub
End Class
