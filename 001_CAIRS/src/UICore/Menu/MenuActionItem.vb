Namespace UICore.Menu
    ''' <summary>
    ''' Describes one menu action. Its key is fixed at construction, while the caption, image and
    ''' description stay writable.
    ''' </summary>
    Public Class MenuActionItem
        Private m_actionKey As String

        Public Caption As String
        Public Image As Bitmap
        Public Description As String

        Public Sub New(ByVal p_actionKey As String, ByVal p_caption As String)
            Me.m_actionKey = p_actionKey
            Me.Caption = p_caption
        End Sub

        Public Sub New(ByVal p_actionKey As String, ByVal p_caption As String, ByVal p_image As Bitmap)
            Me.New(p_actionKey, p_caption)
            Me.Image = p_image
        End Sub

        Public ReadOnly Property ActionKey() As String
            Get
                Return Me.m_actionKey
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Describes one selectable view, identified by a display key that is fixed at construction.
    ''' </summary>
    Public Class MenuViewItem
        Private m_displayKey As String

        Public Caption As String
        Public Description As String

        Public Sub New(ByVal p_displayKey As String, ByVal p_caption As String)
            Me.m_displayKey = p_displayKey
            Me.Caption = p_caption
        End Sub

        Public ReadOnly Property DisplayKey() As String
            Get
                Return Me.m_displayKey
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Derived classes supply the views, actions, export and the actual load. This class only
    ''' tracks which view was last loaded.
    ''' </summary>
    Public MustInherit Class CoreMenuInteraction
        Private m_lastViewLoaded As String
#Region " Public Interface to Overrides "
        ''' <summary>
        ''' LoadDataForView_DoLoad loads the data for the given view.
        ''' </summary>
        ''' <param name="p_viewName">Display key of the view to load</param>
        Public MustOverride Sub LoadDataForView_DoLoad(ByVal p_viewName As String)

        Public MustOverride ReadOnly Property ActionList() As List(Of MenuActionItem)
        Public MustOverride ReadOnly Property ViewList() As List(Of MenuViewItem)

        Public MustOverride Function ExportSupported(ByVal p_exportFormat As UICore.Export.DataFormat) As Boolean
        Public MustOverride Function ExportData(ByVal p_exportFormat As UICore.Export.DataFormat, ByVal p_dataToInclude As UICore.Export.IncludedData) As Boolean

        Public MustOverride Sub PerformAction(ByVal p_actionKey As String)
#End Region

#Region " Public Interface to Public Non-Overridable Members "
        Private m_displayOptionForForm As Long

        Public Sub LoadDataFromMenu()
            ' This should be invoked when the menu items are clicked, in which case we 
            ' reload data to be sure we have the most current.  In the case where there
            ' are no current views, the Current View should default to the Default View
            ' the first time called and remain the Current View from then on.
            m_lastViewLoaded = Me.GetCurrentOrDefaultViewDisplayKey
            ' Always reloads, even when the view is unchanged, unlike LoadDataForView.
            LoadDataForView_DoLoad(m_lastViewLoaded)
        End Sub
        Public Sub LoadDataForView(ByVal p_viewName As String)
            ' Skips the load when the same view is requested again. Use RefreshData to force a
            ' reload.
            If m_lastViewLoaded <> p_viewName Then
                m_lastViewLoaded = p_viewName
                Me.LoadDataForView_DoLoad(p_viewName)
            End If
        End Sub
        ''' <summary>
        ''' Should be invoked by form when some other operation has caused an 
        ''' invalidation of the currently displayed data.  This reloads the
        ''' data for the last loaded view.
        ''' </summary>
        Public Sub RefreshData()
            ' Before any view has been loaded, this passes Nothing, the field's initial value.
            LoadDataForView_DoLoad(m_lastViewLoaded)
        End Sub
        Public ReadOnly Property GetCurrentOrDefaultViewDisplayKey() As String
            Get
                Dim viewList As List(Of MenuViewItem) = Me.ViewList
                ' Note, be sure to handle the first time and the case where no views have 
                ' been previously defined.
                If (viewList Is Nothing OrElse viewList.Count = 0) Then
                    ' With no views the key is empty, and LoadDataFromMenu still calls the load
                    ' with it.
                    Return String.Empty
                Else
                    ' see if the current view is in the list (maybe the ViewList changed)
                    If m_lastViewLoaded <> String.Empty Then
                        For Each v As MenuViewItem In viewList
                            If v.DisplayKey = m_lastViewLoaded Then Return m_lastViewLoaded
                        Next
                    End If
                    ' Just return the first one.
                    Return viewList(0).DisplayKey
                End If
            End Get
        End Property
        
        Public Property DisplayOptionForForm() As Long
            Get
                Return m_displayOptionForForm
            End Get
            Set(ByVal value As Long)
                m_displayOptionForForm = value
            End Set
        End Property
#End Region

    End Class
End Namespace
