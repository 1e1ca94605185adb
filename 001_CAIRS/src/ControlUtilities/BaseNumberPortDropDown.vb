' Abstract base for drop-downs hosted in an UltraTextEditor and optionally tied to a grid cell,
' with derived types setting the protected grid fields. AddSelectedValueToDropDown keeps the
' lookup table behind a drop-down's data source in step with the chosen value. Disposal first
' strips drop-down buttons from the editor's private button list by reflection, then disposes the
' band and the editor.
Imports Infragistics.Win.UltraWinEditors
Imports System.ComponentModel
Imports Unique.CAIRS.Common.Display
Imports Infragistics.Win.UltraWinGrid
Imports System.Reflection
Imports Infragistics.Win
Imports Infragistics.[Shared]
Imports Unique.CAIRS.UI.DisposeHelp


Namespace ControlUtilities
Public MustInherit Class BaseNumberPortDropDown
    Implements IDisposable


#Region "Properties"

    Friend WithEvents ultTextEditor As UltraTextEditor

    Protected m_relatedGridBand As UltraGridBand
    ''' <summary>
    ''' Its column key selects the lookup table in AddSelectedValueToDropDown; when Nothing, that
    ''' method adds no row.
    ''' </summary>
    Protected m_cellToUpdate As UltraGridCell
    Protected m_relatedGrid As UltraGrid

#End Region

#Region "Protected Methods"

    ''' <summary>
    ''' A DataTable or DataView not attached to a DataSet, or any other source type, throws before
    ''' m_cellToUpdate is checked. The new row is added as (valueKey, dataValue), so the lookup
    ''' table's first two columns must take the GUID and the display text in that order.
    ''' </summary>
    Protected Overridable Sub AddSelectedValueToDropDown(valueKey As Guid, dataValue As String, dataSource As Object)
        Dim oDataSet As DataSet = Nothing
        If TypeOf dataSource Is DataSet Then
            oDataSet = CType(dataSource, DataSet)
        ElseIf TypeOf dataSource Is DataTable Then
            Dim oDataTable As DataTable = CType(dataSource, DataTable)
            If oDataTable.DataSet IsNot Nothing Then
                oDataSet = oDataTable.DataSet
            End If
        ElseIf TypeOf dataSource Is DataView Then
            Dim oDataView As DataView = CType(dataSource, DataView)
            If oDataView.Table.DataSet IsNot Nothing Then
                oDataSet = oDataView.Table.DataSet
            End If
        Else
            Throw New Exception("The selected DataSource is not supported.")
        End If

        If oDataSet Is Nothing Then Throw New Exception("Unable to locate a DataSet to update")

        ' The table name comes from the column key of m_cellToUpdate; when that field is not set
        ' (drop-down opened from a plain text box) there is no table to update.
        If m_cellToUpdate Is Nothing Then Return
        Dim strTableName As String = Properties.DropDownTableName(m_cellToUpdate.Column.Key)
        ' Guid.ToString gives the hyphenated form, so the filter reads like
        ' ValueKEY='1b4e28ba-2fa1-11d2-883f-0016d3cca427'; any match means the row exists and
        ' nothing is added.
        Dim result() As DataRow = oDataSet.Tables(strTableName).Select("ValueKEY" & "='" & valueKey.ToString & "'")
        If result.Length = 0 Then
            'drop down row does not exist
            oDataSet.Tables(strTableName).Rows.Add(valueKey, dataValue)
        End If

    End Sub

    ''' <summary>
    ''' Walks private fields by reflection: providedEditor on the editor control, buttonsRight on
    ''' that editor, then the list inside the button collection, handing each drop-down button to
    ''' InfragisticsHelper.RemoveDropDownEditorButton.
    ''' </summary>
    Private Sub RemoveInfragisticsJunk()

        'ZT-3811- major memory leak from infragistics.  Infragistics adhoc editor keeps buttons that do not get disposed
        'and cause memory leaks.  

        Dim oEmbeddableField As FieldInfo = GetType(TextEditorControlBase).GetField("providedEditor", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Every step checks for Nothing, so if a field is missing or of another type the method
        ' quietly does nothing.
        If oEmbeddableField IsNot Nothing Then
            Dim oTextEditor As EditorWithText = TryCast(oEmbeddableField.GetValue(ultTextEditor), EditorWithText)
            If oTextEditor IsNot Nothing Then

                'buttons right
                Dim oButtonsRightField As FieldInfo = GetType(EmbeddableEditorButtonBase).GetField("buttonsRight", BindingFlags.NonPublic Or BindingFlags.Instance)
                If oButtonsRightField IsNot Nothing Then
                    Dim oEditorButtonCollection As EditorButtonsCollection = TryCast(oButtonsRightField.GetValue(oTextEditor), EditorButtonsCollection)
                    If oEditorButtonCollection IsNot Nothing Then
                        Dim oEditorButton As FieldInfo = GetType(DisposableObjectCollectionBase).GetField("list", BindingFlags.NonPublic Or BindingFlags.Instance)
                        If oEditorButton IsNot Nothing Then
                            Dim oButtonArrayList As ArrayList = TryCast(oEditorButton.GetValue(oEditorButtonCollection), ArrayList)
                            If oButtonArrayList IsNot Nothing Then
                                Dim oEditorButtonEnum As IEnumerator = oButtonArrayList.GetEnumerator()
                                Do While oEditorButtonEnum.MoveNext()
                                    Dim oButton As Object = oEditorButtonEnum.Current
                                    ' IsAssignableFrom also matches subclasses of
                                    ' DropDownEditorButton; other button kinds are left alone.
                                    If GetType(DropDownEditorButton).IsAssignableFrom(oButton.GetType()) Then
                                        Dim oDropDownButton As DropDownEditorButton = CType(oButton, DropDownEditorButton)
                                        InfragisticsHelper.RemoveDropDownEditorButton(oDropDownButton)
                                    End If
                                Loop

                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' disposedValue is set first so a second call does nothing. Buttons are removed while
    ''' ultTextEditor is still alive because the reflection reads from it; with disposing False no
    ''' managed object is touched.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            Me.disposedValue = True
            If disposing Then
                RemoveInfragisticsJunk()

                If m_relatedGridBand IsNot Nothing Then m_relatedGridBand.Dispose()

                If ultTextEditor IsNot Nothing Then ultTextEditor.Dispose()
            End If
        End If
    End Sub

    Protected disposedValue As Boolean

#End Region

#Region " IDisposable Support "

    ''' <summary>
    ''' Goes through the overridable overload so derived Dispose overrides run.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class 'End of BaseNumberPortDropDown Class

End Namespace
