' Exposes this WPF user control's inherited DataContext through the IDataContextBindingControl
' interface, so code holding only that interface can set or read the object the control's bindings
' resolve against.
Imports Unique.CoreBase
Imports Unique.CoreBase.Base
Imports Unique.CoreBase.Common
Imports Unique.CoreBase.Core
Imports Unique.Framework.Orders.CustomBO.WorkOrder.Model
Imports Unique.Framework.Orders.CustomBO.WorkOrder.MVP
Imports Unique.Framework.Orders.CustomBO.WorkFlow.Model
Imports Unique.Framework.Orders.CustomBO.Component.Model

Imports Unique.Utilities
Imports Unique.Snare.Navigation

Namespace WorkOrder
    '----------------------------------------------------------------------------------------------------
    Partial Public Class OrderBasicInfoControl
        Inherits System.Windows.Controls.UserControl
        '****************************************************************************************************
        Implements UIDefinition.IDataContextBindingControl
        ''' <summary>
        ''' Reads and writes the control's own DataContext, so a value set through
        ''' IDataContextBindingControl reaches the bindings inside this control.
        ''' </summary>
        Private Property _DataContext As Object Implements UIDefinition.IDataContextBindingControl.DataContext
            Get
                ' Private, yet still callable through the interface, because Implements binds it
                ' to the interface member.
                Return DataContext
            End Get
            Set(value As Object)
                ' Assigning the inherited DataContext makes WPF re-evaluate this control's
                ' bindings against the new value.
                DataContext = value
            End Set
        End Property
    End Class 'OrderBasicInfoControl
End Namespace
