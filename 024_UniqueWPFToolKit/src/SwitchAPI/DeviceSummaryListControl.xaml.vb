' Shows the items of a switch summary in a list and turns clicks on each row's buttons into events
' that carry that row's summary item. A row's item comes from the clicked button's data context,
' so each row must be bound to a SwitchSummaryItem. Exceptions are shown through a presenter over
' the root container rather than thrown.
Imports Unique.WPFToolKit.UserControl
Imports System.Windows.Controls
Imports Unique.SwitchAPI.Foundation
Imports System.Windows

Namespace SwitchAPI
Public Class DeviceSummaryListControl

  Private m_exceptionPresenter As ExceptionPresenter

  Public Sub New()
    InitializeComponent()
    m_exceptionPresenter = New ExceptionPresenter
  End Sub

  ''' <summary>
  ''' Setting shows the exception over cntRoot; reading returns the presenter's last exception,
  ''' which need not be the value just set.
  ''' </summary>
  Public Property LoadException As Exception
    Get
      Return m_exceptionPresenter.LastException
    End Get
    Set(ByVal value As Exception)
      m_exceptionPresenter.ShowException(cntRoot, value)
    End Set
  End Property

  Private Property DataFromSwitch As MasterSwitchSummaryData
  Public Sub LoadData(switchSummary As MasterSwitchSummaryData)
    DataFromSwitch = switchSummary
    lstSummaryItem.ItemsSource = DataFromSwitch.Items
  End Sub


  Public Event SummaryItemClicked(sender As Object, e As SummaryItemClickedEventArgs)
  Public Class SummaryItemClickedEventArgs
    Inherits EventArgs

    Public Property SummaryItem As SwitchSummaryItem
  End Class
  Private Sub SummaryInformation_Click(sender As Object, e As RoutedEventArgs)

    Dim item As SwitchSummaryItem = GetRelatedObjectFromSender(sender)
    Dim evtArgs As New SummaryItemClickedEventArgs
    evtArgs.SummaryItem = item
    RaiseEvent SummaryItemClicked(sender, evtArgs)

  End Sub

  Public Event DeleteItemClicked(sender As Object, e As DeleteItemClickedEventArgs)
  Public Class DeleteItemClickedEventArgs
    Inherits EventArgs

    Public Property SummaryItem As SwitchSummaryItem
  End Class
  Private Sub btnDelete_Click(sender As Object, e As RoutedEventArgs)

    Dim item As SwitchSummaryItem = GetRelatedObjectFromSender(sender)
    Dim evtArg As New DeleteItemClickedEventArgs
    evtArg.SummaryItem = item
    RaiseEvent DeleteItemClicked(sender, evtArg)

  End Sub

  Private Function GetRelatedObjectFromSender(sender As Object) As SwitchSummaryItem
    ' The sender must be a Button; a data context that isn't a SwitchSummaryItem yields Nothing,
    ' and the events are then raised with Nothing.
    Dim btn As Button = sender
    Return TryCast(btn.DataContext, SwitchSummaryItem)
  End Function


End Class
End Namespace
