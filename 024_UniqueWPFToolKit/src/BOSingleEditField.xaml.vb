' Pairs a caption with a BOEditField: SetBindingField shows the field's CustomCaption in
' lblCaption and passes field and record to boEditor.
Imports WelbeNex.BO.Customization
Imports Unique.CoreBase.Exceptions
Imports WelbeNex.BO
Imports Unique.Base
Imports Unique.WPFToolKit.Root.Binding
Imports System.Windows.Controls
Imports System.Windows
Partial Public Class BOSingleEditField


    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub SetBindingField(p_bindingField As IDisplayFieldBindingInfo, p_singleRecordObject As Object)
        ' With a Nothing field, the caption keeps its previous text while the editor is cleared.
        If p_bindingField IsNot Nothing Then
            lblCaption.Text = p_bindingField.CustomCaption
        End If
        boEditor.SetBindingField(p_bindingField, p_singleRecordObject)
    End Sub

  End Class
