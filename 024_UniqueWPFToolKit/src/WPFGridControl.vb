' Rebuilds the grid's columns and rows each time the DataSource dependency property changes. The
' change callback raises BeforeDataSourceChanged, clears the old items and context menu, builds a
' new GridView, and then raises AfterDataSourceChanged. Column builders are tried in a fixed
' order: ReadValueSet, business object, ITypedList, and finally reflection over the item type. The
' business-object path is asynchronous, so its columns are added to the already assigned view only
' when the loader's completion callback runs. That callback also updates TotalVisibleFields and
' raises DisplayLoadedSuccessfully.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input

Imports WelbeNex.BO.Customization
Imports Unique.Snare.Record.Container
Imports Unique.Snare.Record.Display
Imports Unique.WPFToolKit.Root.Binding

Public Class WPFGridControl : Inherits ListView : Implements IDataSourceTarget

    ''' <summary>
    ''' Filled in by DisplayLoader.TryGetBusinessBindingSource and handed to FetchAsync. It comes
    ''' back as e.Result in the completion handler, which then reads HeaderInfo and RelatedView from
    ''' it.
    ''' </summary>
    Private Class DisplayLoadParams : Implements IDisplayLoadParamsBase
        Public Property BindingLoader As IDisplayCustomization Implements IDisplayLoadParamsBase.BindingLoader

        Public Property HeaderInfo As List(Of IDisplayFieldBindingInfo) Implements IDisplayLoadParamsBase.HeaderInfo

        Public Property BusinessObject As Base.IBusinessBase Implements IDisplayLoadParamsBase.BusinessObject

        ''' <summary>
        ''' Not part of the interface; it is set after the source is accepted so the completion
        ''' handler knows which GridView to fill.
        ''' </summary>
        Public Property RelatedView As GridView
    End Class

#Region " Properties "

    ''' <summary>
    ''' Passed to DisplayLoader.FetchAsync for business-object loads; it is hidden from the designer
    ''' and not serialized.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ParentView As Unique.CoreBase.MVPBase.IStandardView

#End Region

#Region " DataBinding "

    ' ********************************************************************************** 
    ' *********************     DataSoure Properties        **************************** 
    ' ********************************************************************************** 

    Public Shared ReadOnly DataSourceProperty As DependencyProperty = DependencyProperty.Register("DataSource", GetType(Object), GetType(WPFGridControl), New PropertyMetadata(New PropertyChangedCallback(AddressOf DataSourcePropertyChanged)))

    ''' <summary>
    ''' Both events receive the same DataSourceEventArgs instance, built from the new value.
    ''' </summary>
    Public Event AfterDataSourceChanged(sender As Object, e As DataSourceEventArgs) Implements IDataSourceTarget.AfterDataSourceChanged
    Public Event BeforeDataSourceChanged(sender As Object, e As DataSourceEventArgs) Implements IDataSourceTarget.BeforeDataSourceChanged

    Public Property DataSource As Object Implements IDataSourceBase.DataSource
        Get
            Return GetValue(DataSourceProperty)
        End Get
        Set(ByVal value As Object)
            SetValue(DataSourceProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Dependency property callbacks are shared, so this forwards the change to the instance whose
    ''' property changed.
    ''' </summary>
    Private Shared Sub DataSourcePropertyChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim ctrl As WPFGridControl = d
        ctrl.MyDataSourceChanged(e)
    End Sub
#End Region

    Private Sub MyDataSourceChanged(e As DependencyPropertyChangedEventArgs)
        Dim dsEvent = New DataSourceEventArgs(e.NewValue)
        RaiseEvent BeforeDataSourceChanged(Me, dsEvent)
        ' For business objects this returns before any columns exist, so handlers of
        ' AfterDataSourceChanged can see an empty view; DisplayLoadedSuccessfully marks when the
        ' columns are actually added.
        Me.SetDataSource(e.NewValue)

        RaiseEvent AfterDataSourceChanged(Me, dsEvent)
    End Sub

    Private Sub SetDataSource(ByVal newBindingObject As Object)
        ' Resets any column menu that a header mouse-down assigned to the whole control.
        Me.ContextMenu = Nothing
        Me.ItemsSource = Nothing
        Dim theView = New GridView()

        Me.CreateColumns(newBindingObject, theView)
        ' The view is assigned before ItemsSource so the rows are generated against the new
        ' columns rather than the old ones.
        Me.View = theView

        Me.ItemsSource = newBindingObject
    End Sub

    Private Sub CreateColumns(ByVal newBindingObject As Object, ByVal relatedView As GridView)
        ' Nothing and strings get no columns, yet ItemsSource is still set to them afterwards.
        If Me.IsDataSourceEmpty(newBindingObject) Then Exit Sub

        ' The first builder that accepts the source wins; reflection over an Item property is the
        ' last resort and may add nothing.
        If Me.TryCreateColumnsForReadOnlyValueSet(newBindingObject, relatedView) Then Exit Sub
        If Me.TryCreateColumnsForBusinessObject(newBindingObject, relatedView) Then Exit Sub
        If Me.TryCreateColumnsForITypedList(newBindingObject, relatedView) Then Exit Sub
        Me.CreateColumns_ForItemProperty(newBindingObject, relatedView)
    End Sub

#Region "Temp Check it out"

    Private Function TryCreateColumnsForReadOnlyValueSet(ByVal newBindingObject As Object, ByVal relatedView As GridView) As Boolean

        Dim dv As ReadValueSet = TryCast(newBindingObject, ReadValueSet)
        If dv Is Nothing Then Return False

        If dv.Display IsNot Nothing Then
            AddHandler Me.ContextMenuOpening, AddressOf ListView_BeforeContextMenuOpened
        End If

        For Each col As ReadColumn In dv.Columns
            If col.Hidden Then Continue For

            Dim gvc As New GridViewColumn
            ' Stretches the header content so the Label built by CreateHeader fills the full
            ' header width.
            gvc.HeaderContainerStyle = New Style
            gvc.HeaderContainerStyle.Setters.Add(New Setter(Control.HorizontalContentAlignmentProperty, HorizontalAlignment.Stretch))

            gvc.Header = Me.CreateHeader(col)

            ' The binding has no path, so the converter receives the whole ReadRow and returns a
            ' RowResult whose ToString is the cell text.
            Dim binding As New System.Windows.Data.Binding()
            Dim nc = New Unique.WPFToolKit.Converter.ValueSetFieldConverter()
            nc.ColumnKey = col.ColumnKey
            binding.Converter = nc
            gvc.DisplayMemberBinding = binding
            relatedView.Columns.Add(gvc)
        Next
        Return True
    End Function

    Private Function CreateHeader(ByVal myColumn As ReadColumn) As Object
        Dim lblHeader = New Label()
        ' The header shows the ReadColumn object itself.
        lblHeader.Content = myColumn
        lblHeader.VerticalAlignment = VerticalAlignment.Stretch
        lblHeader.HorizontalAlignment = HorizontalAlignment.Stretch
        lblHeader.ContextMenu = Me.CreateContextMenuForColumn(myColumn)
        AddHandler lblHeader.MouseDown, AddressOf lblHeader_MouseDown
        Return lblHeader
    End Function

    ''' <summary>
    ''' Header mouse-down swaps the control's ContextMenu for the clicked column's menu. It stays in
    ''' place until another header is clicked or the data source is set again.
    ''' </summary>
    Private Sub lblHeader_MouseDown(sender As Object, e As MouseButtonEventArgs)
        Dim lbl As Label = sender
        Me.ContextMenu = lbl.ContextMenu
    End Sub

    Private Function CreateContextMenuForColumn(myColumn As ReadColumn) As ContextMenu
        Dim menu = New ContextMenu
        ' Menu items inherit this DataContext, which is how HideMenu_Click gets back to the
        ' column.
        menu.DataContext = myColumn
        menu.Items.Add(Me.CreateHideColumnContextMenu(myColumn))
        menu.Items.Add(Me.CreateCustomizeColumnContextMenu(myColumn))
        Return menu
    End Function


    Private Function CreateHideColumnContextMenu(myColumn As ReadColumn) As MenuItem
        Dim menu = New MenuItem()
        menu.Header = "Hide " & myColumn.Caption
        AddHandler menu.Click, AddressOf Me.HideMenu_Click
        Return menu
    End Function

    Private Function CreateCustomizeColumnContextMenu(myColumn As ReadColumn) As MenuItem
        Dim menu = New MenuItem()
        menu.Header = "Customize ..."
        AddHandler menu.Click, AddressOf Me.CustomizeMenu_Click
        Return menu
    End Function

    Private Sub CustomizeMenu_Click(sender As Object, e As RoutedEventArgs)
        ' Opens the customization form non-modelessly at a managed position; it is not given the
        ' clicked column.
        Dim frm = New Customization.Display.FrmDisplayCustomization
        Root.Position.FormPositionManager.PositionForm(frm)
        frm.Show()
    End Sub

    Private Sub HideMenu_Click(sender As Object, e As RoutedEventArgs)
        ' e.Source is the clicked MenuItem, whose DataContext comes from the ContextMenu. The cast
        ' fails if the context is not a ReadColumn.
        Dim myContext = CType(e.Source, FrameworkElement).DataContext

        Dim myReadColumn As ReadColumn = CType(myContext, ReadColumn)
        Dim myDisplay As IDisplayData = myReadColumn.Parent.Display
    End Sub
#End Region

    Private Function IsDataSourceEmpty(ByVal newBindingObject As Object) As Boolean
        If newBindingObject Is Nothing Then Return True
        If TypeOf newBindingObject Is String Then Return True
        Return False
    End Function

#Region "Display Loading"
    Private Function TryCreateColumnsForBusinessObject(ByVal newBindingObject As Object, relatedView As GridView) As Boolean
        Dim myParams = New DisplayLoadParams
        ' A false result leaves the source to the ITypedList and reflection builders.
        If Not DisplayLoader.TryGetBusinessBindingSource(newBindingObject, myParams) Then Return False

        myParams.RelatedView = relatedView
        Dim myLoader = New DisplayLoader
        ' Returns at once; the loader later calls DisplayLoader_RunWorkerCompletedSuccessfully
        ' with the same params as e.Result.
        myLoader.FetchAsync(myParams, Me.ParentView, AddressOf DisplayLoader_RunWorkerCompletedSuccessfully)
        Return True
    End Function

    ''' <summary>
    ''' Runs the same acceptance test with throwaway params, without building any columns.
    ''' </summary>
    Public Function IsValidBusinessBindingSource(newBindingObject As Object) As Boolean
        Return DisplayLoader.TryGetBusinessBindingSource(newBindingObject, New DisplayLoadParams)
    End Function

    ''' <summary>
    ''' Counts only visible header fields from the latest completed load, for example 5 fields with
    ''' 2 hidden give 3.
    ''' </summary>
    Public Property TotalVisibleFields As Integer

    Public Event DisplayLoadedSuccessfully(sender As Object, e As EventArgs)

    Private Sub DisplayLoader_RunWorkerCompletedSuccessfully(sender As Object, e As CoreBase.MVPBase.AsyncCompletedEventArgs)
        Dim params = CType(e.Result, DisplayLoadParams)
        ' Reset here and not in SetDataSource, so it keeps the previous count until a
        ' business-object load completes.
        Me.TotalVisibleFields = 0
        For Each hdrInfo In params.HeaderInfo
            If Not hdrInfo.IsVisible Then Continue For
            Me.TotalVisibleFields += 1
            Dim gvc = New GridViewColumn()
            gvc.Header = hdrInfo.CustomCaption
            ' Binds by property name on each row item, with the customized caption as the header.
            gvc.DisplayMemberBinding = New Binding(hdrInfo.PropertyName)
            params.RelatedView.Columns.Add(gvc)
        Next

        RaiseEvent DisplayLoadedSuccessfully(Me, EventArgs.Empty)
    End Sub


#End Region

    Private Function TryCreateColumnsForITypedList(ByVal newBindingObject As Object, relatedView As GridView) As Boolean
        Dim itl As ITypedList = TryCast(newBindingObject, ITypedList)
        If itl Is Nothing Then Return False

        ' Passing Nothing asks for the properties of the list's items; each descriptor becomes one
        ' column bound by Name and titled by DisplayName.
        Dim pdc As PropertyDescriptorCollection = itl.GetItemProperties(Nothing)
        For Each pd As PropertyDescriptor In pdc
            Dim gvc = New GridViewColumn()
            gvc.Header = pd.DisplayName
            gvc.DisplayMemberBinding = New Binding(pd.Name)
            relatedView.Columns.Add(gvc)
        Next
        Return True
    End Function

    Private Sub CreateColumns_ForItemProperty(ByVal newBindingObject As Object, relatedView As GridView)

        ' The type of the indexer named Item is used as the row type; for a List(Of T) that is T,
        ' so each public property of T becomes a column.
        Dim myProperty = newBindingObject.GetType().GetProperty("Item")
        If myProperty Is Nothing Then Exit Sub
        Dim columnList = myProperty.PropertyType.GetProperties()

        For Each pi As Reflection.PropertyInfo In columnList

            'Ignore KinshipToken
            If pi.PropertyType Is GetType(Guid) Then Continue For

            Dim gvc = New GridViewColumn()
            gvc.Header = pi.Name
            gvc.DisplayMemberBinding = New Binding(pi.Name)
            relatedView.Columns.Add(gvc)
        Next

    End Sub

#Region " Context Menu "

    Private Sub ListView_BeforeContextMenuOpened(sender As Object, e As ContextMenuEventArgs)
    End Sub

#End Region


End Class
