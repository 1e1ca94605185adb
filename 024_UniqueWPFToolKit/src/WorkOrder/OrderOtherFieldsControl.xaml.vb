' Gives this user control the same interface bridge, with no state of its own: the interface's
' DataContext is the inherited DataContext.
Imports Unique.CoreBase.Base
Imports Unique.CoreBase.Common
Imports Unique.Snare.Navigation

Namespace WorkOrder
    '----------------------------------------------------------------------------------------------------
    Public Class OrderOtherFieldsControl
        Inherits System.Windows.Controls.UserControl
        Implements UIDefinition.IDataContextBindingControl
        '****************************************************************************************************
        Private Property _DataContext As Object Implements UIDefinition.IDataContextBindingControl.DataContext
            Get
                ' Reads the control's own DataContext, so a value set through
                ' IDataContextBindingControl reaches the bindings inside.
                Return DataContext
            End Get
            Set(value As Object)
                ' This has the same effect as assigning DataContext directly: the value flows down
                ' to child elements that have no DataContext of their own.
                DataContext = value
            End Set
        End Property
    End Class 'OrderOtherFieldsControl

End Namespace
