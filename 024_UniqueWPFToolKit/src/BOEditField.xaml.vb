' A user control that hosts one editor for a single field of one record. SetBindingField stores
' the field and record, removes any previous editor from grdLayout, and picks the new one from the
' field's flags: a borderless read-only TextBox, a BOUserComboBox, or an editable TextBox. It then
' binds the chosen property through Helper.BindBOControl. The control also acts as the combo box's
' translated-field provider, reading the bound property from the record by reflection.
Imports System.Windows
Imports System.Windows.Controls
Imports WelbeNex.BO.Customization
Imports Unique.CoreBase.Exceptions
Imports Unique.Base
Imports WelbeNex.BO
Imports Unique.WPFToolKit.Root.Binding
Imports Unique.WPFToolKit.Root
Imports Unique.WPFToolKit.Root.Binding.Helper
Partial Public Class BOEditField
  Inherits System.Windows.Controls.UserControl
  Implements ITranslatedFieldProvider

  Dim m_bindingField As IDisplayFieldBindingInfo
  Dim m_bindingSource As Object

  Public Sub New()
    InitializeComponent()
  End Sub

  Public Property BindingField As IDisplayFieldBindingInfo
    Get
      Return m_bindingField
    End Get
    Private Set(value As IDisplayFieldBindingInfo)
      m_bindingField = value
    End Set
  End Property

  Public Property BindingSource As Object
    Get
      Return m_bindingSource
    End Get
    Private Set(value As Object)
      m_bindingSource = value
    End Set
  End Property


  Private Property BindingControl As Control


  Public Sub SetBindingField(p_bindingField As IDisplayFieldBindingInfo, p_singleRecordObject As Object)
    BindingField = p_bindingField
    BindingSource = p_singleRecordObject
    ' Removing the old editor first lets SetBindingField be called again on the same control
    ' without stacking editors in the grid.
    If BindingControl IsNot Nothing Then
      grdLayout.Children.Remove(BindingControl)
      BindingControl = Nothing
    End If

    ' A Nothing field leaves the control without an editor, but the new field and source are still
    ' stored.
    If BindingField Is Nothing Then Exit Sub
    Dim bindingProperty As DependencyProperty

    ' IsReadOnly is tested before IsDropdown, so a read-only dropdown field is shown as plain
    ' text.
    If BindingField.IsReadOnly Then
      Dim editBox As New TextBox()
      ' With no border and no tab stop, the read-only box looks like a label but still allows its
      ' text to be selected.
      editBox.BorderThickness = New Thickness(0)
      editBox.IsReadOnly = True
      editBox.IsTabStop = False
      BindingControl = editBox
      bindingProperty = TextBox.TextProperty
    ElseIf BindingField.IsDropdown Then
      Dim comboBox As New BOUserComboBox()
      ' Passing Me gives the combo box access to GetTranslatedValueProperty below.
      comboBox.TranslatedFieldProvider = Me
      BindingControl = comboBox
      bindingProperty = BOUserComboBox.KeyValueProperty
    Else
      Dim editBox As New TextBox()
      BindingControl = editBox
      bindingProperty = TextBox.TextProperty
    End If

    grdLayout.Children.Add(BindingControl)
    BindingControl.HorizontalAlignment = HorizontalAlignment.Stretch

    BindControl(BindingControl, BindingSource, bindingProperty)
  End Sub


  Private Sub BindControl(whichControl As Control, source As Object, controlProperty As DependencyProperty)
    Helper.BindBOControl(BindingField, whichControl, source, controlProperty)
  End Sub

  Private Function GetTranslatedValueProperty() As ITranslatedPropertyDetail Implements ITranslatedFieldProvider.GetTranslatedValueProperty
    ' Needs SetBindingField to have run with a non-Nothing field and record. The property named by
    ' PropertyName is looked up on the record's runtime type, and a value that is not an
    ' ITranslatedPropertyDetail yields Nothing.
    Dim prinfo = BindingSource.GetType().GetProperty(BindingField.PropertyName)
    Dim value = prinfo.GetValue(BindingSource)
    Return TryCast(value, ITranslatedPropertyDetail)
  End Function
End Class
