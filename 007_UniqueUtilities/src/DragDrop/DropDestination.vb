' Adds filtered drop handling to a WinForms control. The constructor wires the control's
' DragEnter, DragOver, DragDrop and DragLeave events to private handlers and turns on AllowDrop.
' Each drag handler first calls GetValidDropSource, which accepts a file drop when AllowDropFiles
' is set, or a payload of the configured SourceData type whose DragObject is in AllowedSourceList,
' and sets the effect to Copy or None. Accepted drags are wrapped in the nested DragEventArgs and
' raised to subscribers, and their chosen Effect is copied back to the original arguments.
Imports System.Windows.Forms

Namespace DragDrop
Public Class DropDestination
  Private m_cntDestination As Control
  ''' <summary>
  ''' Starts empty, so no SourceData payload is accepted until callers add objects; matching uses
  ''' List.Contains, so Equals decides whether a DragObject is allowed.
  ''' </summary>
  Private m_lstAllowedSource As List(Of Object)
  Private m_sourceDataDerivedType As Type
  ''' <summary>
  ''' False by default, so file drops get effect None until this is enabled.
  ''' </summary>
  Private m_allowDropFiles As Boolean

  Public Sub New(ByVal p_cntDestination As Control, ByVal sourceDataDerivedType As Type)
    ' Accepts SourceData itself or a type whose direct base is SourceData; a type two levels below
    ' SourceData fails the BaseType test and throws.
    If Not sourceDataDerivedType Is GetType(SourceData) AndAlso _
    Not sourceDataDerivedType.BaseType Is GetType(SourceData) Then
      Throw New ArgumentException("The source type must be derived from the SourceData type.")
    End If
    m_sourceDataDerivedType = sourceDataDerivedType
    m_cntDestination = p_cntDestination
    m_lstAllowedSource = New List(Of Object)
    AddDropHandlers(p_cntDestination)


  End Sub


  Public Sub New(ByVal p_cntDestination As Control)
    Me.New(p_cntDestination, GetType(SourceData))
  End Sub

  Public Property AllowDropFiles() As Boolean
    Get
      Return m_allowDropFiles
    End Get
    Set(value As Boolean)
      m_allowDropFiles = value
    End Set
  End Property

  Public ReadOnly Property AllowedSourceList() As List(Of Object)
    Get
      ' Hands out the live list, so callers add allowed objects to it directly.
      Return m_lstAllowedSource
    End Get
  End Property

  Private Sub AddDropHandlers(ByVal p_cntDestination As Control)
    AddHandler p_cntDestination.DragEnter, AddressOf CntDestination_DragEnter
    AddHandler p_cntDestination.DragLeave, AddressOf CntDestination_DragLeave
    AddHandler p_cntDestination.DragDrop, AddressOf CntDestination_DragDrop
    AddHandler p_cntDestination.DragOver, AddressOf CntDestination_DragOver
    p_cntDestination.AllowDrop = True

  End Sub

  Public ReadOnly Property CntDestination() As Control
    Get
      Return m_cntDestination
    End Get
  End Property


  Public Event DragOver(ByVal sender As Object, ByVal e As DragEventArgs)

  Public Event DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)

  Public Event DragLeave(ByVal sender As Object, ByVal e As EventArgs)


  Private Sub CntDestination_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    ' The only effect here is that GetValidDropSource sets e.Effect; no event is raised on enter.
    Dim source As SourceData = GetValidDropSource(e)
    If source Is Nothing Then
      Exit Sub
    End If

  End Sub


    Private Function GetValidDropSource(ByVal e As System.Windows.Forms.DragEventArgs) As SourceData
    Dim myObj As SourceData

    ' Files are checked first, so a drag carrying both files and a SourceData payload is judged as
    ' files; with AllowDropFiles off it is refused even if its payload is allowed.
    If e.Data.GetDataPresent(DataFormats.FileDrop) Then
      If m_allowDropFiles Then
        myObj = New SourceData(DataFormats.FileDrop)
        e.Effect = DragDropEffects.Copy
        Return myObj
      Else
        e.Effect = DragDropEffects.None
      End If
    ElseIf e.Data.GetDataPresent(Me.m_sourceDataDerivedType) Then
      ' The payload is read by the exact configured type, so data stored under a different
      ' SourceData type is not found and ends up with effect None.
      myObj = CType(e.Data.GetData(Me.m_sourceDataDerivedType), SourceData)
      If m_lstAllowedSource.Contains(myObj.DragObject) Then
        e.Effect = DragDropEffects.Copy
        Return myObj
      Else
        e.Effect = DragDropEffects.None
      End If
    Else
      e.Effect = DragDropEffects.None
    End If

    ' Nothing tells every caller to stop; e.Effect is already None on each path that reaches here.
    Return Nothing

  End Function

  Private Sub CntDestination_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
    RaiseEvent DragLeave(sender, e)

  End Sub

  Private Sub CntDestination_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    Dim source As SourceData = GetValidDropSource(e)
    If source Is Nothing Then Exit Sub
    ' The wrapper starts with e.Effect, which is Copy at this point; subscribers change only the
    ' wrapper, so the next line copies their choice back, or it would be ignored.
    Dim myArgs As New Global.Unique.Utilities.DragDrop.DropDestination.DragEventArgs(e, source)
    RaiseEvent DragOver(sender, myArgs)
    e.Effect = myArgs.Effect
  End Sub

  Private Sub CntDestination_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    Dim source As SourceData = GetValidDropSource(e)
    If source Is Nothing Then Exit Sub

    Dim myArgs As New Global.Unique.Utilities.DragDrop.DropDestination.DragEventArgs(e, source)
    RaiseEvent DragDrop(sender, myArgs)
    e.Effect = myArgs.Effect
  End Sub

  Public Class DragEventArgs
    Inherits System.Windows.Forms.DragEventArgs

    Private m_dragSource As SourceData

    Public Sub New(ByVal e As System.Windows.Forms.DragEventArgs, ByVal p_dropSource As SourceData)
      ' Copies data, key state, position and both effects from the original arguments, so
      ' subscribers see the same drag state plus DragSource.
      MyBase.New(e.Data, e.KeyState, e.X, e.Y, e.AllowedEffect, e.Effect)
      Me.m_dragSource = p_dropSource

    End Sub

    Public ReadOnly Property DragSource() As SourceData
      Get
        Return Me.m_dragSource
      End Get
    End Property

  End Class


End Class
End Namespace
