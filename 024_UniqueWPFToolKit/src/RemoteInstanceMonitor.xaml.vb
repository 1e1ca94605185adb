' User control listing remote instances. Its ItemsSource property is a typed pass-through to the
' lstInstances list declared in the XAML, so the collection lives only on that list and has no
' backing field here.
Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Windows.Controls
Imports Unique.CoreBase
Imports Unique.CUtil
Imports Unique.Framework.Notes.Model
Imports Unique.Framework.Notes.Svc
Imports unique.Meta.DTO
Imports Unique.WPFToolKit.ListView
Imports Unique.WPFToolKit.Monitor
Imports Unique.WPFToolKit.Note
Imports Unique.WPFToolKit.Presenter
Imports Unique.WPFToolKit.View
Imports Unique.DAO
Imports Unique.Meta.DTO.Table
Imports Unique.DTO.Model
Imports System.Xaml
Imports Unique.DTO.Command
Imports Unique.Meta.Svc

Partial Public Class RemoteInstanceMonitor
    Inherits System.Windows.Controls.UserControl


#Region "Constructors"

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Virtual ItemsSource based on the items source assigned initially.
    ''' </summary>
    Public Property ItemsSource() As ObservableCollection(Of RemoteInstanceViewModel)
        Get
            ' TryCast returns Nothing instead of throwing when the list's source was assigned
            ' elsewhere as a collection of a different type.
            Return TryCast(lstInstances.ItemsSource, ObservableCollection(Of RemoteInstanceViewModel))
        End Get
        Set(ByVal value As ObservableCollection(Of RemoteInstanceViewModel))
            lstInstances.ItemsSource = value
        End Set
    End Property


#End Region


End Class
