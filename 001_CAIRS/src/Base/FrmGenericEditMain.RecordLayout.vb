''' <summary>The record layout the window shows its record in (FrmRecordLayoutTabDetail lists its panes).</summary>
Partial Public Class FrmGenericEditMain

    Private m_currentRecordLayout As Unique.Meta.Record.PackagedLayout

    ''' <summary>
    ''' The record layout of the window's record type that it shows (Nothing: none). Setting it
    ''' shows the layout in the window's layout views (its MDI children that are IRecordLayoutForm).
    ''' </summary>
    Public Property CurrentRecordLayout As Unique.Meta.Record.PackagedLayout
        Get
            Return m_currentRecordLayout
        End Get
        Set(value As Unique.Meta.Record.PackagedLayout)
            m_currentRecordLayout = value
            For Each layoutForm As IRecordLayoutForm In Me.MdiChildren.OfType(Of IRecordLayoutForm)()
                layoutForm.ShowLayout()
            Next
        End Set
    End Property

End Class
