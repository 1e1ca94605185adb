' Sets up a grid summary tree for call records by giving the base helper its list keys and
' captions and the names of the views a user can pick. For each ranking view it also supplies the
' column to group on and the order in which summary rows are sorted. View names act as keys:
' CreateViewList fills the list, while ViewGroupRelatedColumn and OrderByFields match the same
' CustomViews constants and pass any other name to the base class.
Imports Unique.Cairs
Imports Infragistics.Win
Imports Unique.CAIRS.Common


Namespace Helper.Accounting.SummaryTree
  Class CallRecordSummaryTree
    Inherits ControlUtilities.GridTreeController.SummaryTreeHelper

    ''' <summary>
    ''' Defaults to the active-calls list key and its summary list key.
    ''' </summary>
    Sub New()
      MyBase.New("ActiveCalls.LIST", "ActiveCalls.LIST.Summary")
      New_AfterInitialize()
    End Sub

    Sub New(ByVal listActionKey As String, ByVal summaryListActionKey As String)
      MyBase.New(listActionKey, summaryListActionKey)
      New_AfterInitialize()
    End Sub

    ''' <summary>
    ''' Both constructors end here, so the captions are the same whichever keys were chosen.
    ''' </summary>
    Private Sub New_AfterInitialize()
      Me.DetailCaption = "Calls"
      Me.SummaryCaption = "Call Summary"
    End Sub

#Region "View Group Methods"

    ''' <summary>
    ''' Display names for views that are not plain field names; they are also the keys matched in
    ''' ViewGroupRelatedColumn and OrderByFields.
    ''' </summary>
    Friend Class CustomViews
      Friend Const SimpleView As String = "Simple View"
      Friend Const ViewGreatestCost As String = "Greatest Cost"
      Friend Const ViewMostFrequentlyDialed As String = "Most Frequently Dialed"
      Friend Const ViewGreatestDuration As String = "Greatest Duration"
      Friend Const CustomView As String = "Custom View"
    End Class

    Friend Overrides ReadOnly Property SimpleListKey() As String
      Get
        Return CustomViews.SimpleView
      End Get
    End Property

    ''' <summary>
    ''' The order added is the order shown: the simple view first, then one view per field, then the
    ''' three ranking views. Custom View is added only by the overload below.
    ''' </summary>
    Friend Overrides Sub CreateViewList(ByVal viewList As System.Collections.Generic.List(Of String))

      With viewList
        .Add(SimpleListKey)
        .Add(Common.Schema.View.CallRecordList.Fields.IsBilled.ToString)
        .Add(Common.Schema.View.CallRecordList.Fields.Cost.ToString)
        .Add(Common.Schema.View.CallRecordList.Fields.Organization.ToString)
        .Add(Common.Schema.View.CallRecordList.Fields.Trunk.ToString)
        .Add(Common.Schema.View.CallRecordList.Fields.Type_Of_Service.ToString)
        .Add(Common.Schema.View.CallRecordList.Fields.Country.ToString)
        .Add(Common.Schema.View.CallRecordList.Fields.Site.ToString)
        .Add(Common.Schema.View.CallRecordList.Fields.Subscriber.ToString)
        .Add(Common.Schema.View.CallRecordList.Fields.Account_Number.ToString)
        .Add(Common.Schema.View.CallRecordList.Fields.Extension.ToString)
        .Add(Common.Schema.View.CallRecordList.Fields.Call_Type.ToString)
        .Add(CustomViews.ViewGreatestCost)
        .Add(CustomViews.ViewMostFrequentlyDialed)
        .Add(CustomViews.ViewGreatestDuration)
      End With

    End Sub

    ''' <summary>
    ''' For example, with includeCustomView set to True the list ends with "Custom View" after
    ''' "Greatest Duration".
    ''' </summary>
    Friend Overloads Sub CreateViewList(ByVal viewList As System.Collections.Generic.List(Of String), ByVal includeCustomView As Boolean)
      CreateViewList(viewList)

      If includeCustomView Then
        viewList.Add(CustomViews.CustomView)
      End If

    End Sub

    ''' <summary>
    ''' Copies each returned view name into the value list in order, so the drop-down matches the
    ''' view list item for item.
    ''' </summary>
    Friend Overrides Sub CreateViewValueList(ByVal viewList As ValueList)
      ' Create a list of all the views that this search provides.
      Dim viewGroupItemList As List(Of String) = CreateViewList()

      ' Add all our strings to the list.
      For Each item As String In viewGroupItemList
        viewList.ValueListItems.Add(item)
      Next
    End Sub

    ''' <summary>
    ''' Each ranking view groups on the field it ranks by, except Most Frequently Dialed, which
    ''' groups by called number and ranks by call count.
    ''' </summary>
    Public Overrides Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
      Select Case viewGroupName
        Case CustomViews.ViewGreatestCost
          Return Common.Schema.View.CallRecordList.Fields.Cost.ToString

        Case CustomViews.ViewMostFrequentlyDialed
          Return Common.Schema.View.CallRecordList.Fields.Called_Number.ToString

        Case CustomViews.ViewGreatestDuration
          Return Common.Schema.View.CallRecordList.Fields.Call_Duration.ToString

        Case CustomViews.CustomView
          ' The Custom View is actually returned and set when the custom criteria dialog is closed.
          Return String.Empty

        Case Else
          Return MyBase.ViewGroupRelatedColumn(viewGroupName)
      End Select
    End Function

    ''' <summary>
    ''' Sorts summary rows in descending order so the largest totals come first; for example,
    ''' "Greatest Cost" yields the total cost field name followed by " DESC".
    ''' </summary>
    Public Overrides Function OrderByFields(ByVal viewToLoad As String) As String
      Select Case viewToLoad
        Case CustomViews.ViewGreatestCost
          Return Common.Schema.CallRecordSummary.Fields.Total_Cost.ToString & " DESC"

        Case CustomViews.ViewMostFrequentlyDialed
          Return Common.Schema.CallRecordSummary.Fields.Total_Calls.ToString & " DESC"

        Case CustomViews.ViewGreatestDuration
          Return Common.Schema.CallRecordSummary.Fields.Total_Call_Duration.ToString & " DESC"

        ' Custom View and the views named after fields fall through to the base class ordering.
        Case Else
          Return MyBase.OrderByFields(viewToLoad)

      End Select
    End Function

#End Region

  End Class
End Namespace
