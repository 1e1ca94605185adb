''' <summary>
''' The Data Sync Center of a switch: the switch sync projects (SwitchSyncProject list) in a tree
''' list, loaded for the switch (LoadData) or with given criteria (LoadList, e.g. the single set
''' sync projects of the set management window), with a status bar for a hint. A project opens
''' in the edit window of the list's action set, which reloads the list after a save. When the
''' view was opened for one set, the window caption names the set's appearance.
''' </summary>
Public Class FrmSwitchDataSync

    Private ReadOnly m_singleSetSync As String

    ''' <summary>The sync projects of a switch (all of its sets).</summary>
    Public Sub New()
        Me.New(Nothing)
    End Sub

    ''' <summary>singleSetSync: the appearance of the set a single set sync runs for (Nothing: whole switch).</summary>
    Public Sub New(ByVal singleSetSync As String)
        MyBase.New(New CAIRS.ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.SwitchSyncProject, "Data Sync Center"), False, True)
        InitializeComponent()
        m_singleSetSync = singleSetSync
        If Not String.IsNullOrEmpty(singleSetSync) Then Me.Text = "Data Sync Center - " & singleSetSync
    End Sub

    ''' <summary>The set appearance a single set sync runs for (Nothing: the whole switch).</summary>
    Public ReadOnly Property SingleSetSync As String
        Get
            Return m_singleSetSync
        End Get
    End Property

End Class
