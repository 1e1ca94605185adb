Imports System.Windows.Forms.Design

''' <summary>
''' Design-time host of a WizardTemplate: lets the designer drop controls on its pages.
''' </summary>
Public Class WizardTemplateDesigner
    Inherits ParentControlDesigner
End Class
