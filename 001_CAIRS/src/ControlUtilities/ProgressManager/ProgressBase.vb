Namespace ControlUtilities.ProgressManager
  ''' <summary>
  ''' This abstract base class used to hold the ProgressItem objects for the
  ''' underlying progress manager.
  ''' </summary>
  ''' <remarks>Progress is displayed via progress bands that are opened for both
  ''' the entire grid/tree system, as well as individually for each band.
  ''' </remarks>
  Public MustInherit Class ProgressBase

#Region " Members "

    ''' <summary>
    ''' True joins band entries with line breaks; False joins them with ", ".
    ''' </summary>
    Private m_useMultiLineProgressText As Boolean
    Private m_lstProgressItem As System.Collections.Generic.List(Of BandProgressItem)

#End Region

#Region " Constructor "

    Protected Sub New(ByVal useMultiLineProgressText As Boolean)
      ' Chains to New() so the list exists before the flag is set.
      Me.New()
      m_useMultiLineProgressText = useMultiLineProgressText
    End Sub

    Public Sub New()
      m_lstProgressItem = New List(Of BandProgressItem)
    End Sub

#End Region

#Region " Methods "

    '''<summary>
    '''Override this routine to update the display that will show
    '''the progress information
    '''</summary>
    '''<remarks></remarks>
    Protected MustOverride Sub UpdateProgressText(ByVal progressText As String)

#End Region

#Region "Methods"

    ''' <summary>
    ''' The item appears only when UpdateProgressText next runs. The caller advances CurrentRecord
    ''' and then calls it.
    ''' </summary>
    Public Function BeginProgressForBand(ByVal p_recordCount As Integer) As BandProgressItem
      Dim bandProgressItem As BandProgressItem
      bandProgressItem = New BandProgressItem(p_recordCount)
      m_lstProgressItem.Add(bandProgressItem)
      Return bandProgressItem
    End Function

    Public Sub FinishProgressForBand(ByVal bandProgressItem As BandProgressItem)
      If bandProgressItem Is Nothing Then Exit Sub
      ' Removing an item that is not in the list is a no-op; the text is rebuilt either way.
      m_lstProgressItem.Remove(bandProgressItem)

      Me.UpdateProgressText()

    End Sub
    ''' <summary>
    ''' On one line, two items give "10 of 100 records loaded, Child Band: 3 of 20 records loaded
    ''' (x)". The first item has no prefix, and an empty list gives an empty string.
    ''' </summary>
    Public Sub UpdateProgressText()
      Dim strBuilderText As Text.StringBuilder = New Text.StringBuilder
      Dim blnNeedsSeparator As Boolean

      For Each bandProgressItem As BandProgressItem In m_lstProgressItem
        If blnNeedsSeparator = True Then
          If m_useMultiLineProgressText Then
            strBuilderText.Append(ControlChars.CrLf)
          Else
            strBuilderText.Append(", ")
          End If

          strBuilderText.Append("Child Band: ")
        End If

        strBuilderText.Append(bandProgressItem.CurrentRecord.ToString)
        strBuilderText.Append(" of ")
        strBuilderText.Append(bandProgressItem.RecordCount.ToString)
        strBuilderText.Append(" records loaded")

        ' VB compares Nothing as equal to String.Empty, so an unset AddedText adds nothing.
        If bandProgressItem.AddedText <> String.Empty Then
          strBuilderText.Append(" (")
          strBuilderText.Append(bandProgressItem.AddedText)
          strBuilderText.Append(")")
        End If


        blnNeedsSeparator = True
      Next

      Me.UpdateProgressText(strBuilderText.ToString)

    End Sub


#End Region

  End Class

  Public Class ProgressHelperFromStatusBar
    Inherits ProgressBase
    Implements IDisposable

#Region " Property Data "

    Private m_pnl As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
    Private m_stbFormStatus As Infragistics.Win.UltraWinStatusBar.UltraStatusBar

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Adds its own panel to the status bar on construction; Dispose removes it again.
    ''' </summary>
    Public Sub New(ByVal stbFormStatus As Infragistics.Win.UltraWinStatusBar.UltraStatusBar)
      m_stbFormStatus = stbFormStatus
      Dim pnl As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
      pnl = stbFormStatus.Panels.Add
      pnl.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
      pnl.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.ProgressBarWithText
      m_pnl = pnl
    End Sub

#End Region

#Region " Methods "

    Protected Overrides Sub UpdateProgressText(ByVal progressText As String)
      m_pnl.Text = progressText
      ' Repaints the status bar at once so the new text shows without waiting for the next paint.
      m_stbFormStatus.Refresh()
    End Sub


#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
      If Not Me.disposedValue Then
        If disposing Then
          If m_pnl IsNot Nothing Then
            With m_stbFormStatus
              If .Panels.Contains(m_pnl) Then
                .Panels.Remove(m_pnl)
              End If
            End With

            m_pnl = Nothing
            m_stbFormStatus = Nothing
          End If
        End If
      End If
      ' Set even when disposing is False, so a second call does nothing.
      Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).

    Public Sub Dispose() Implements IDisposable.Dispose
      ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
      Dispose(True)
      GC.SuppressFinalize(Me)
    End Sub

#End Region
#End Region

  End Class


  ''' <summary>
  ''' CurrentRecord starts at 0 and is advanced by the caller.
  ''' </summary>
  Public Class BandProgressItem
    Public CurrentRecord As Integer
    Public RecordCount As Integer
    Public AddedText As String

    Public Sub New(ByVal p_recordCount As Integer)
      Me.RecordCount = p_recordCount
    End Sub
  End Class
End Namespace
