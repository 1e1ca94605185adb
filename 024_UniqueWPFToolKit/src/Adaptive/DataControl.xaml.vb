' Builds a WPF editing form at runtime from an IBindingMaster object. LoadData stores the object
' and calls CreateContent, which sends each binding property through TryBindProperty. That method
' is a fixed chain of handlers in this order: section, bound element, multi-value grid, custom
' binders and labeled list. The first handler that returns True claims the property, and any
' property left unclaimed produces no UI. Sections recurse through CreateSection back into
' TryBindProperty, giving nested expanders. Multi-value sets become a Grid with a header row from
' the template record and one row per record. Every generated editor's LostFocus is re-raised as
' ElementLostFocus.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports Unique.Utilities
Imports Unique.Bindable
Imports Unique.CoreBase
Imports Unique.WPFToolKit.Adaptive.Custom
Imports Unique.WPFToolKit.UserControl

Namespace Adaptive
    Partial Public Class DataControl

        Public Property Presenter As MVPBase.IMasterPresenter
        Private Property BindableData As IBindingMaster
        Public Property IsReadOnly As Boolean

        ''' <summary>
        ''' Holds the last load exception, and LoadException reads and writes through it rather than
        ''' through a field.
        ''' </summary>
        Private m_exceptionPresenter As ExceptionPresenter

        Public Sub New()

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

            m_exceptionPresenter = New ExceptionPresenter
        End Sub
        Public Property LoadException As Exception
            Get
                Return m_exceptionPresenter.LastException
            End Get
            Set(ByVal Value As Exception)
                ' Assigning an exception displays it inside cntRoot through the presenter.
                m_exceptionPresenter.ShowException(cntRoot, Value)
            End Set
        End Property

        ''' <summary>
        ''' IsReadOnly is read only here, so it must be set before calling LoadData. The whole
        ''' content tree is rebuilt on every call.
        ''' </summary>
        Public Sub LoadData(bindableObject As IBindingMaster)
            BindableData = bindableObject

            If bindableObject Is Nothing Then
                layoutRoot.Content = "Error:  There are no control templates available to display this information."
                ' Clearing DataContext stops bindings from showing the previously loaded record
                ' under the error text.
                layoutRoot.DataContext = Nothing
            Else
                ' Disabling layoutRoot disables every generated editor beneath it at once.
                layoutRoot.IsEnabled = Not IsReadOnly
                layoutRoot.Content = CreateContent(bindableObject)
                layoutRoot.DataContext = bindableObject
            End If
        End Sub

        ''' <summary>
        ''' Order matters: SectionAttribute is checked first, so a sectioned property becomes an
        ''' expander even if its value is also a bound object. Returning False means no handler
        ''' produced UI for the property.
        ''' </summary>
        Private Function TryBindProperty(prop As ExtendedPropertyInfo, parentObject As Object,
                                         cntContainer As System.Windows.Controls.Panel) As Boolean
            Dim value As Object = prop.GetValue

            If CheckAddSection(prop, value, cntContainer) Then Return True
            If CheckAddBoundElement(prop, value, cntContainer) Then Return True
            If TryBindMultiValueSet(value, cntContainer) Then Return True
            If TryBindCustomControl(prop, value, cntContainer) Then Return True
            If TryBindLabeledList(value, cntContainer) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Each LabeledField gets a BoundEditor named by its Label with the label visible. The
        ''' method returns True even for an empty list, so the property is claimed and renders
        ''' nothing.
        ''' </summary>
        Private Function TryBindLabeledList(value As Object, cntContainer As System.Windows.Controls.Panel) As Boolean
            Dim labeledList = TryCast(value, List(Of LabeledField))
            If labeledList Is Nothing Then
                Return False
            End If
            For Each lbl In labeledList
                Dim lblProperties = Bindable.BindingHelper.GetBindingPropertyList(lbl)
                Dim elem As New Editor.BoundEditor
                elem.DataElementName = lbl.Label
                elem.DataValue = lbl
                elem.LabelVisibility = Visibility.Visible
                AddHandler elem.LostFocus, AddressOf CatchElementLostFocus
                cntContainer.Children.Add(elem)
            Next
            Return True
        End Function

        ''' <summary>
        ''' Binders are tried in list order and the first one that returns True wins. Setting this
        ''' to Nothing turns custom binding off.
        ''' </summary>
        Public Property CustomBinding As New List(Of IControlBinding)
        Private Function TryBindCustomControl(prop As ExtendedPropertyInfo, value As Object, cntContainer As System.Windows.Controls.Panel) As Boolean
            If CustomBinding Is Nothing Then
                Return False
            End If
            For Each ctrlbinder In CustomBinding
                If ctrlbinder.TryBindCustomControl(prop, value, cntContainer, Presenter) Then
                    Return True
                End If
            Next
            Return False
        End Function

        Private Function CreateContent(detail As IBindingMaster) As Object
            ' A deleted record replaces the whole form with a message instead of its fields.
            Dim deletedMessage = CheckForAndReturnDeletedMessageControl(detail)
            If deletedMessage IsNot Nothing Then
                Return deletedMessage
            End If

            Dim stack As New System.Windows.Controls.StackPanel

            Dim props = Bindable.BindingHelper.GetBindingPropertyList(detail)
            For Each prop In props
                ' The result is ignored, so properties that no handler claims are left out of the
                ' form.
                TryBindProperty(prop, detail, stack)
            Next

            Return stack
        End Function

        Private Function CheckAddSection(prop As ExtendedPropertyInfo, value As Object,
                                         cntContainer As System.Windows.Controls.Panel) As Boolean
            Dim sectionAttr As SectionAttribute = BindingHelper.TryGetAttribute(Of SectionAttribute)(prop)
            If sectionAttr Is Nothing Then Return False
            Dim vs As IConditionalAvailability = TryCast(value, IConditionalAvailability)
            ' A hidden section still returns True, so no later handler in the chain renders it.
            If vs IsNot Nothing AndAlso vs.IsHidden Then Return True

            Dim headerText = BindingHelper.ResolveCustomCaption(sectionAttr.SectionHeaderText, value)

            Dim subSection As Boolean = False
            ' SubSection is nullable, and Nothing is treated as False.
            If sectionAttr.SubSection.GetValueOrDefault Then subSection = True
            Dim sectionExpander As Expander = CreateExpander(headerText, subSection)
            Dim stack As StackPanel = CreateSection(prop, value)
            sectionExpander.Content = stack
            cntContainer.Children.Add(sectionExpander)
            Return True
        End Function

        ''' <summary>
        ''' If the section object is itself a multi-value set or is taken by a custom binder, it
        ''' fills the stack on its own. Otherwise its properties recurse through TryBindProperty.
        ''' </summary>
        Private Function CreateSection(prop As ExtendedPropertyInfo, objSection As Object) As StackPanel
            Dim stack As New StackPanel
            stack.Background = Brushes.White
            stack.DataContext = objSection
            If TryBindMultiValueSet(objSection, stack) Then
                Return stack
            ElseIf TryBindCustomControl(prop, objSection, stack) Then
                Return stack
            End If

            Dim objProps = BindingHelper.GetBindingPropertyList(objSection)
            For Each prop In objProps
                TryBindProperty(prop, objSection, stack)
            Next

            Return stack
        End Function

        Private Function TryBindMultiValueSet(value As Object,
                                              cntContainer As System.Windows.Controls.Panel) As Boolean
            Dim objSet = TryCast(value, IMultiValueSet)
            If objSet Is Nothing Then
                Return False
            End If
            ' This enables horizontal scrolling on the outer scroll viewer, and nothing shown
            ' turns it off again for later loads.
            cntScrollView.HorizontalScrollBarVisibility = ScrollBarVisibility.Auto
            Dim templateRecord As IMultiValueRecord = objSet.TemplateRecord
            ' Without a template record no grid is created, but True is still returned, so the set
            ' is claimed and shows nothing.
            If templateRecord IsNot Nothing Then
                Dim grdData As New Grid
                CreateGridHeader(grdData, templateRecord)
                AddGridRecords(grdData, objSet)
                cntContainer.Children.Add(grdData)
            End If
            Return True
        End Function


#Region "Grid Creation"
        ''' <summary>
        ''' Column 0 is a 50-wide label column with an empty header, and each template property with
        ''' HeaderLabel adds the next column. For example, properties A (width 120), B (no width)
        ''' and C (no HeaderLabel) give columns 0:50, 1:120 "A" and 2:50 "B".
        ''' </summary>
        Private Sub CreateGridHeader(grdData As Grid, templateRecord As Bindable.IMultiValueRecord)
            Dim rowDef = New RowDefinition
            grdData.RowDefinitions.Add(rowDef)

            Dim colDef = CreateGridHeader_AddColumn(grdData, String.Empty, 0, 50)
            Dim colIndex As Integer = 1
            Dim lst = BindingHelper.GetBindingPropertyList(templateRecord)
            For Each prop In lst
                Dim colAttr As HeaderLabel = BindingHelper.TryGetAttribute(Of HeaderLabel)(prop)
                If colAttr Is Nothing Then Continue For

                colDef = CreateGridHeader_AddColumn(grdData, colAttr.HeaderLabelText, colIndex, colAttr.ColumnWidth.GetValueOrDefault(50))
                colIndex += 1
            Next
        End Sub

        ''' <summary>
        ''' Header cells get no row, so they sit in row 0, the header row created by
        ''' CreateGridHeader.
        ''' </summary>
        Private Function CreateGridHeader_AddColumn(grdData As Grid, text As String, columnIndex As Integer, minWidth As Double) As ColumnDefinition
            Dim colDef As New ColumnDefinition
            colDef.MinWidth = minWidth

            grdData.ColumnDefinitions.Add(colDef)
            Dim tBlock As New TextBlock
            tBlock.Foreground = Brushes.Black
            tBlock.Background = Brushes.Gainsboro
            tBlock.VerticalAlignment = Windows.VerticalAlignment.Center
            tBlock.Text = text
            tBlock.Padding = New Thickness(5)
            grdData.Children.Add(tBlock)
            Grid.SetColumn(tBlock, columnIndex)

            Return colDef
        End Function

        Private Sub AddGridRecords(grdData As Grid, objSet As IMultiValueSet)
            ' Counting starts at 0 because row 0 is the header, so the first record lands in row
            ' 1.
            Dim rowIndex As Integer = 0
            Dim lst = BindingHelper.GetBindingPropertyList(objSet)
            For Each prop In lst
                Dim objRec As Object = prop.GetValue
                Dim rec As IMultiValueRecord = TryCast(objRec, IMultiValueRecord)
                If rec Is Nothing Then
                    Dim stack As New StackPanel
                    ' A non-record property goes through the normal chain into a stack that spans
                    ' the full width. A row is added only if a handler claims it.
                    If TryBindProperty(prop, objSet, stack) Then
                        rowIndex += 1
                        grdData.RowDefinitions.Add(New RowDefinition)
                        grdData.Children.Add(stack)
                        ' The span uses the column count at this moment, which the header has
                        ' already fixed.
                        Grid.SetColumnSpan(stack, grdData.ColumnDefinitions.Count)
                        Grid.SetRow(stack, rowIndex)
                    End If
                    Continue For
                End If

                rowIndex += 1
                AddGridRecord(grdData, rec, prop, rowIndex)
            Next
        End Sub

        ''' <summary>
        ''' The row's caption comes from DisplayLabelAttribute on the set's property and goes in
        ''' column 0. Cells start at column 1 in HeaderLabel order to line up with the header.
        ''' </summary>
        Private Sub AddGridRecord(grdData As Grid, record As IMultiValueRecord, prop As ExtendedPropertyInfo, rowIndex As Integer)
            grdData.RowDefinitions.Add(New RowDefinition)

            Dim recLabel As DisplayLabelAttribute = BindingHelper.TryGetAttribute(Of DisplayLabelAttribute)(prop)
            If recLabel IsNot Nothing Then
                Dim tBlock As New TextBlock
                tBlock.Foreground = Brushes.Black
                tBlock.VerticalAlignment = Windows.VerticalAlignment.Center
                tBlock.Text = recLabel.DisplayLabelText
                tBlock.Padding = New Thickness(5)
                grdData.Children.Add(tBlock)
                Grid.SetColumn(tBlock, 0)
                Grid.SetRow(tBlock, rowIndex)
            End If
            Dim colIndex As Integer = 1
            Dim objProps = BindingHelper.GetBindingPropertyList(record)
            For Each prop In objProps
                Dim colHeader As HeaderLabel = BindingHelper.TryGetAttribute(Of HeaderLabel)(prop)
                If colHeader Is Nothing Then Continue For
                Dim value As Object = prop.GetValue
                ' The editor's own label is collapsed because the header row already gives the
                ' caption.
                Dim ctrl = AddBoundElement(prop, value, grdData, Windows.Visibility.Collapsed)
                ctrl.HorizontalAlignment = Windows.HorizontalAlignment.Stretch
                ctrl.HorizontalContentAlignment = Windows.HorizontalAlignment.Stretch
                ' An explicit ColumnIndex moves the cursor, and later cells follow on from it. For
                ' example, if the second cell has ColumnIndex 3, the cells land in columns 1, 3
                ' and 4.
                If colHeader.ColumnIndex.HasValue Then
                    colIndex = colHeader.ColumnIndex.Value
                End If
                If colHeader.ColumnSpan.HasValue Then
                    Grid.SetColumnSpan(ctrl, colHeader.ColumnSpan.Value)
                End If
                Grid.SetColumn(ctrl, colIndex)
                Grid.SetRow(ctrl, rowIndex)
                colIndex += 1
            Next
        End Sub

#End Region
        Private Function CheckAddBoundElement(prop As ExtendedPropertyInfo, value As Object, cntContainer As System.Windows.Controls.Panel) As Boolean
            If Not BindingHelper.IsBoundObject(value) Then Return False
            Dim vs As IConditionalAvailability = TryCast(value, IConditionalAvailability)
            ' A hidden value is claimed with True but adds no editor.
            If vs IsNot Nothing AndAlso vs.IsHidden Then Return True
            AddBoundElement(prop, value, cntContainer, Windows.Visibility.Visible)
            Return True
        End Function

        ''' <summary>
        ''' Read-only values get a BoundReadonlyTextEditor and all others get a BoundEditor. A
        ''' Hidden property is still added and bound, only collapsed.
        ''' </summary>
        Private Function AddBoundElement(prop As ExtendedPropertyInfo, value As Object, cntContainer As System.Windows.Controls.Panel, labelVisibility As Windows.Visibility) As Windows.Controls.Control
            Dim vs As IConditionalAvailability = TryCast(value, IConditionalAvailability)
            If vs IsNot Nothing AndAlso vs.IsReadOnly Then
                Dim textEditor As New Editor.BoundReadonlyTextEditor
                textEditor.DataElementName = prop.Info.Name
                textEditor.DataValue = value
                textEditor.LabelVisibility = labelVisibility
                If prop.Hidden Then
                    textEditor.Visibility = Visibility.Collapsed
                End If
                AddHandler textEditor.LostFocus, AddressOf CatchElementLostFocus
                cntContainer.Children.Add(textEditor)
                Return textEditor
            End If

            Dim elem As New Editor.BoundEditor
            elem.DataElementName = prop.Info.Name
            elem.DataValue = value
            elem.LabelVisibility = labelVisibility
            If prop.Hidden Then
                elem.Visibility = Visibility.Collapsed
            End If
            AddHandler elem.LostFocus, AddressOf CatchElementLostFocus
            cntContainer.Children.Add(elem)
            Return elem
        End Function

        Public Event ElementLostFocus(sender As Object, e As RoutedEventArgs)
        ''' <summary>
        ''' This forwards focus loss from any generated editor so that hosts can subscribe in one
        ''' place.
        ''' </summary>
        Private Sub CatchElementLostFocus(sender As Object, e As RoutedEventArgs)
            RaiseEvent ElementLostFocus(sender, e)
        End Sub

        Private Function CreateExpander(header As Object, subSection As Boolean) As Expander
            Dim expando As New Expander
            expando.Header = header
            expando.IsExpanded = True
            ' Subsections use a lighter background and a top-left indent to set them apart from
            ' top-level sections.
            If subSection Then
                expando.Background = Brushes.LightSteelBlue
                expando.Foreground = Brushes.White
                expando.Margin = New Thickness(5, 5, 0, 0)
            Else
                expando.Background = Brushes.CornflowerBlue
                expando.Foreground = Brushes.White
            End If
            Return expando
        End Function

        ''' <summary>
        ''' Returns Nothing when the record is not deletable or not deleted, which tells
        ''' CreateContent to build the normal form.
        ''' </summary>
        Private Function CheckForAndReturnDeletedMessageControl(detail As IBindingMaster) As Object
            Dim del As IDeletableRecord = TryCast(detail, IDeletableRecord)
            If del Is Nothing OrElse Not del.IsDeleted Then
                Return Nothing
            End If
            Dim txt As New TextBlock
            txt.TextAlignment = TextAlignment.Center
            txt.HorizontalAlignment = Windows.HorizontalAlignment.Center
            txt.VerticalAlignment = Windows.VerticalAlignment.Center
            txt.Text = "(This information has been deleted.  To commit this change, the record must be saved.)"
            txt.FontSize = 14
            Return txt
        End Function
    End Class
End Namespace
