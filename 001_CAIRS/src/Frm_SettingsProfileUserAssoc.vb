' Masks a password-like value in an Infragistics editor and binds a checkbox tree to data held in
' a model state. The data filter turns any non-empty value into a fixed row of asterisks for
' display, and it remembers the real value so that converting back gives that value instead of the
' mask. The form stores the model state in its constructor. Its Load handler calls InitForm, which
' binds the tree only when the state holds a "DataSet" entry, and the tree's ColumnSetGenerated
' event then hides every Guid column.
Imports Infragistics.Win.UltraWinChart
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.Misc
Imports System.ComponentModel
Imports Unique.Cairs.APIBase
Imports Unique.Cairs.APIBase.Validations

Public Class SystemByteToPasswordDataFilter
    Implements Infragistics.Win.IEditorDataFilter

    ''' <summary>
    ''' Shared between the two conversion directions: written on each EditorToDisplay call and read
    ''' back on each DisplayToEditor call.
    ''' </summary>
    Private m_value As Object

    Public Function Convert(ByVal args As Infragistics.Win.EditorDataFilterConvertArgs) As [Object] Implements Infragistics.Win.IEditorDataFilter.Convert

        Select Case args.Direction
            Case Infragistics.Win.ConversionDirection.EditorToDisplay
                args.Handled = True
                If Not (CObj(args.Value).GetType.ToString.Equals(GetType(DBNull).ToString)) Then
                    ' A value of "abc" and a much longer value both display as the same nine
                    ' asterisks, so the shown length never reflects the real value.
                    If String.IsNullOrEmpty(args?.Value?.ToString()) Then
                        m_value = Nothing
                        Return ""
                    Else
                        ' Keeps the real value so that the DisplayToEditor direction returns it
                        ' instead of the asterisks.
                        m_value = args.Value
                        Return "*********"
                    End If
                Else
                    m_value = Nothing
                    Return ""
                End If
            Case Infragistics.Win.ConversionDirection.DisplayToEditor
                args.Handled = True
                ' Returns the value kept by the last EditorToDisplay conversion, or Nothing if
                ' that value was DBNull or empty.
                Return m_value
            Case Else
                Return "Something went wrong!"
        End Select
    End Function
End Class

Public Class Frm_SettingsProfileUserAssoc
    Private m_msProfileUser As Unique.Utilities.ModelState

    Public Sub New(ByVal p_modelState As Unique.Utilities.ModelState)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_msProfileUser = p_modelState

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub InitForm()
        ' When "DataSet" is present, a "RootTable" entry is also needed, since its ToString names
        ' the table used as the tree's root member.
        If m_msProfileUser.HashTable.Contains("DataSet") Then
            Me.utrProfileUser.ViewStyle = Infragistics.Win.UltraWinTree.ViewStyle.OutlookExpress
            Me.utrProfileUser.DataSource = m_msProfileUser.HashTable("DataSet")
            Me.utrProfileUser.DataMember = m_msProfileUser.HashTable("RootTable").ToString
            Me.utrProfileUser.Override.NodeStyle = Infragistics.Win.UltraWinTree.NodeStyle.CheckBox
            Me.utrProfileUser.ExpandAll(Infragistics.Win.UltraWinTree.ExpandAllType.Always)
            Me.utrProfileUser.ShowRootLines = True
        End If
    End Sub

    Private Sub Frm_SettingsProfileUserAssoc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.InitForm()
    End Sub

    Private Sub utrProfileUser_ColumnSetGenreated(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.ColumnSetGeneratedEventArgs) Handles utrProfileUser.ColumnSetGenerated
        For colCount As Int32 = 0 To e.ColumnSet.Columns.Count - 1
            If e.ColumnSet.Columns(colCount).DataType Is GetType(Guid) Then
                e.ColumnSet.Columns(colCount).Visible = False
            End If
        Next
    End Sub
End Class
