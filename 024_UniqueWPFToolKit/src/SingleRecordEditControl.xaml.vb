' Builds a two-column edit form at runtime for whatever object is assigned to DataSource.
' Assigning clears the grid, then reflection adds one auto-height row per public property, with a
' label in column 0 and a bound input control in column 1. One CreateControlArgs instance carries
' the margin, the current row, the property and the source through the per-row helpers. Its
' RowIndex advances only after both helpers have placed their controls.
Imports Unique.WPFToolKit
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Reflection

Namespace Global.Unique.WPFToolKit
Public Class SingleRecordEditControl

    Private m_dataSource As Object

    Public Property DataSource As Object
        Get
            Return m_dataSource
        End Get
        Set(value As Object)
            SetDataSource(value)
        End Set
    End Property

    ''' <summary>
    ''' Children, rows and columns are all cleared first, so each assignment rebuilds the form from
    ''' scratch; assigning Nothing leaves an empty grid. The backing field is stored only after the
    ''' new controls exist.
    ''' </summary>
    Private Sub SetDataSource(newValue As Object)
        Me.gridLayout.Children.Clear()
        Me.gridLayout.RowDefinitions.Clear()
        Me.gridLayout.ColumnDefinitions.Clear()

        If newValue IsNot Nothing Then
            SetDataSource_CreateControls(newValue)
        End If

        m_dataSource = newValue
    End Sub

    ''' <summary>
    ''' Both columns are Auto width, so the label column fits the longest name and the input column
    ''' fits its controls.
    ''' </summary>
    Private Sub SetDataSource_CreateControls(newDataSource As Object)
        Me.gridLayout.ColumnDefinitions.Add(New ColumnDefinition With {.Width = GridLength.Auto})
        Me.gridLayout.ColumnDefinitions.Add(New ColumnDefinition With {.Width = GridLength.Auto})

        ' Each property returned here yields one row, in the order reflection returns them; a type
        ' with no public properties gets the two columns and no rows.
        Dim properties As PropertyInfo() = newDataSource.GetType.GetProperties

        ' A single args object is reused and mutated on every pass, so helpers must read it
        ' immediately and not keep it.
        Dim e As New CreateControlArgs
        e.Margins = New Thickness(3)
        e.RowIndex = 0
        e.DataSource = newDataSource

        For Each prop In properties
            e.WhichProperty = prop

            Dim rd As New RowDefinition With {.Height = GridLength.Auto}
            Me.gridLayout.RowDefinitions.Add(rd)

            SetDataSource_CreateControls_Label(e)
            SetDataSource_CreateControls_InputControl(e)

            e.RowIndex += 1
        Next
    End Sub

    Private Class CreateControlArgs
        Public Margins As Thickness
        Public RowIndex As Integer
        Public WhichProperty As Reflection.PropertyInfo
        Public DataSource As Object
    End Class

    ''' <summary>
    ''' The label stays in the default column 0; its text replaces underscores with spaces, so a
    ''' property named Due_Date shows as "Due Date".
    ''' </summary>
    Private Sub SetDataSource_CreateControls_Label(e As CreateControlArgs)
        Dim lbl As New Label With {
            .Content = Replace(e.WhichProperty.Name, "_", " "),
            .Margin = e.Margins
        }

        Me.gridLayout.Children.Add(lbl)

        Grid.SetRow(lbl, e.RowIndex)
    End Sub

    Private Sub SetDataSource_CreateControls_InputControl(e As CreateControlArgs)
        Dim ctl As Control

        ' Select Case compares Type objects: only Boolean gets a CheckBox, while DateTime and
        ' every other type, Nullable(Of Boolean) included, gets a TextBox.
        Select Case e.WhichProperty.PropertyType
            Case GetType(DateTime)
                ctl = New TextBox
            Case GetType(Boolean)
                ctl = New CheckBox
            Case Else
                ctl = New TextBox
        End Select

        ctl.Margin = e.Margins
        ' The 300 minimum keeps the Auto-width input column at least that wide even for short
        ' values.
        ctl.MinWidth = 300.0

        BindControl(ctl, e.DataSource, e.WhichProperty.Name)

        Me.gridLayout.Children.Add(ctl)
        Grid.SetRow(ctl, e.RowIndex)
        Grid.SetColumn(ctl, 1)
    End Sub

    ''' <summary>
    ''' Binds by property name against an explicit Source, so the control does not depend on its
    ''' DataContext; the mode defaults to two-way.
    ''' </summary>
    Private Sub BindControl(whichControl As Control, source As Object, propertyName As String)
        Dim bnd As New Binding
        bnd.Path = New PropertyPath(propertyName)
        bnd.Mode = BindingMode.TwoWay
        Dim boundProp As PropertyInfo = source.GetType.GetProperty(propertyName)
        ' GetSetMethod returns only a public setter, so a read-only property or one with a
        ' non-public setter is bound OneWay. A name that is not found keeps TwoWay.
        If boundProp IsNot Nothing AndAlso boundProp.GetSetMethod() Is Nothing Then
            bnd.Mode = BindingMode.OneWay
        End If
        bnd.Source = source

        ' A CheckBox binds IsChecked; any other control is bound through TextBox.TextProperty,
        ' which matches the TextBoxes created above.
        If TypeOf whichControl Is CheckBox Then
            whichControl.SetBinding(CheckBox.IsCheckedProperty, bnd)
        Else
            whichControl.SetBinding(TextBox.TextProperty, bnd)
        End If
    End Sub

End Class
End Namespace
