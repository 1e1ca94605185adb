Imports System.Reflection

''' <summary>A record window (FrmGenericEditMain) that closes closes its details form (an MDI child) before the form is disposed.</summary>
Public Class RecordWindowCloseTests

    ''' <summary>
    ''' The details form's FormClosed handlers (FrmConfSetDetailsNew's m_frmClosingMethods) read its members, which
    ''' its Disposed handler clears ("Enable Global Memory Leak Fix"): closing the window raises FormClosed first.
    ''' </summary>
    <Fact>
    Public Sub ClosingTheWindowClosesItsDetailsFormBeforeDisposingIt()
        Using main As New CAIRS.FrmGenericEditMain(Nothing, "Site.INSERTBEGIN", "Site.INSERT", "Site.SELECT", "Site.UPDATE", Nothing, Nothing)
            Dim details = DirectCast(GetType(CAIRS.FrmGenericEditMain).GetMethod("EnsureDetailsForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, Nothing), CAIRS.FrmGenericEditDetails)
            ' A new record, as Add opens it (no lock to release).
            GetType(CAIRS.FrmGenericEditDetails).GetProperty("ModelState", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(details, New Unique.Utilities.ModelState("Site.INSERTBEGIN"))
            Dim closedBeforeDisposed As Boolean? = Nothing
            AddHandler details.FormClosed, Sub(s, e) closedBeforeDisposed = Not details.IsDisposed
            main.Show()
            details.Show()

            main.Close()

            Assert.True(closedBeforeDisposed)
            Assert.True(details.IsDisposed)
        End Using
    End Sub

End Class
