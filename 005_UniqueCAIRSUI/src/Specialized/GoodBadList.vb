Imports System.ComponentModel
Imports Unique.CAIRS.UI.UICore.Utilities
Imports Unique.Model

Namespace Specialized

    ''' <summary>
    ''' WinForms host of the WPF good/bad message list (Unique.WPFToolKit.Specialized.GoodBadList),
    ''' with the load error shown over it as the other hosted lists do.
    ''' </summary>
    Public Class GoodBadList

        Public Sub New()

            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            m_exceptionPresenter = New ExceptionPresenter(Me)

        End Sub

        Private m_exceptionPresenter As ExceptionPresenter

        ''' <summary>
        ''' The error (or information message) shown in place of the list; Nothing shows the list.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property LoadException As Exception
            Get
                Return m_exceptionPresenter.ViewException
            End Get
            Set(value As Exception)
                m_exceptionPresenter.ViewException = value
            End Set
        End Property

        ''' <summary>
        ''' The items listed, passed straight to the hosted WPF list.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property DataSource As List(Of GoodBadItemModel)
            Get
                Return GoodBadList1.DataSource
            End Get
            Set(value As List(Of GoodBadItemModel))
                GoodBadList1.DataSource = value
            End Set
        End Property

    End Class

End Namespace
