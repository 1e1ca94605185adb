' Releases what a ConfiguredSetDevice holds and defines a small type that collects error messages.
' The public Dispose calls Dispose(True), which runs the cleanup only once because of the
' disposedValue flag. That cleanup empties the handler and button lists, detaches this object's
' handlers from the script parameters and the device and button tables, and disposes the helper
' objects it owns. HasErrorInfo gathers error messages and joins them into one block of text.
Imports System.Text
Imports System.Windows.Forms
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Core.Business.Framework
Imports Unique.CAIRS.DAO
Imports Unique.Cairs.Schema.Script
Imports Unique.DTO
Imports Unique.Utilities

Partial Public Class ConfiguredSetDevice
    Implements IDisposable


    'This delegate is triggered after a button has been deleted IN MEMORY


#Region "Dispose"

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Repeated calls do nothing after the first. The flag is set even when disposing is False,
        ' so a later Dispose(True) would skip all of the managed cleanup below.
        If Not Me.disposedValue Then
            If disposing Then

                ' Each list is emptied so its loaded buttons and registered delegates are no
                ' longer reachable through this object, even while the device itself is still
                ' referenced.
                For X As Integer = 0 To _buttonsLoadeds.Count - 1
                    _buttonsLoadeds(X) = Nothing
                Next
                _buttonsLoadeds.Clear()

                _deviceLoaded = Nothing

                For X As Integer = 0 To _featureKeyMapChangedHandlers.Count - 1
                    _featureKeyMapChangedHandlers(X) = Nothing
                Next
                _featureKeyMapChangedHandlers.Clear()
                For X As Integer = 0 To _setTypeLoadedHandlers.Count - 1
                    _setTypeLoadedHandlers(X) = Nothing
                Next
                _setTypeLoadedHandlers.Clear()
                _switchTypeChangedHandler = Nothing

                For X As Integer = 0 To _numberChangedHandlers.Count - 1
                    _numberChangedHandlers(X) = Nothing
                Next
                _numberChangedHandlers.Clear()

                For X As Integer = 0 To _portChangedHandlers.Count - 1
                    _portChangedHandlers(X) = Nothing
                Next
                _portChangedHandlers.Clear()

                For X As Integer = 0 To _siteChangedEventHandlers.Count - 1
                    _siteChangedEventHandlers(X) = Nothing
                Next
                _siteChangedEventHandlers.Clear()

                For X As Integer = 0 To _buttonTextChangedHandles.Count - 1
                    _buttonTextChangedHandles(X) = Nothing
                Next
                _buttonTextChangedHandles.Clear()
                For X As Integer = 0 To _setTemplateChangedHandlers.Count - 1
                    _setTemplateChangedHandlers(X) = Nothing
                Next
                _setTemplateChangedHandlers.Clear()

                For X As Integer = 0 To _buttonAddedHandles.Count - 1
                    _buttonAddedHandles(X) = Nothing
                Next
                _buttonAddedHandles.Clear()

                For X As Integer = 0 To _buttonDeletedHandles.Count - 1
                    _buttonDeletedHandles(X) = Nothing
                Next
                _buttonDeletedHandles.Clear()

                For X As Integer = 0 To _selectedAppearanceChangedHandlers.Count - 1
                    _selectedAppearanceChangedHandlers(X) = Nothing
                Next
                _selectedAppearanceChangedHandlers.Clear()

                If _scriptParameters IsNot Nothing Then
                    ' The handler is removed before Dispose so the script parameters no longer
                    ' hold a reference back to this device or call scriptParameters_ScriptLoaded
                    ' on it. The AddressOf target must match the one used when subscribing.
                    RemoveHandler _scriptParameters.ScriptLoaded, AddressOf scriptParameters_ScriptLoaded
                    _scriptParameters.Dispose()
                End If

                _setImageLoadedHandler = Nothing

                ' Table events keep a reference to their subscribers. Without this RemoveHandler,
                ' the table would keep the disposed device alive and keep calling
                ' DeviceTbl_ColumnChanged.
                If DeviceTbl IsNot Nothing Then
                    RemoveHandler DeviceTbl.ColumnChanged, AddressOf DeviceTbl_ColumnChanged
                End If

                If NumberAppearanceManager IsNot Nothing Then
                    NumberAppearanceManager.Dispose()
                End If
                ' Both ColumnChanged and TableNewRow subscriptions must be removed. The null check
                ' covers a device whose button table was never set.
                If Buttons IsNot Nothing Then
                    RemoveHandler Buttons.ColumnChanged, AddressOf ButtonTbl_ColumnChanged

                    RemoveHandler Buttons.TableNewRow, AddressOf ButtonTbl_NewRowAdded
                End If

                ' SetRecord and SetType are disposed here, so nothing else should keep using them
                ' once this device is disposed.
                If SetRecord IsNot Nothing Then
                    SetRecord.Dispose()
                End If
                If SetType IsNot Nothing Then
                    SetType.Dispose()
                End If
                _indirectDeleteRequested = Nothing

                _beforeLoadDefaultGuidFromScript = Nothing
                _buttonDeletedInterally = Nothing


            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' Tells the garbage collector not to run a finalizer for this object, since its cleanup
        ' has already run.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

    ''' <summary>
    ''' HasErrors is a separate flag. Nothing here sets it from LstErrors, so callers must keep the
    ''' two consistent.
    ''' </summary>
    Public Class HasErrorInfo
        Public Property HasErrors As Boolean
        ''' <summary>
        ''' ReadOnly fixes only the list reference; callers still add messages to it.
        ''' </summary>
        Public ReadOnly LstErrors As New List(Of String)

        Public Function CreateErrorText() As String
            Dim MyStringBuilder = New StringBuilder()
            For Each Err As String In LstErrors
                ' A line break goes before each message and one more is added after the loop.
                ' Errors "A" and "B" give vbCrLf A vbCrLf B vbCrLf, and an empty list gives just
                ' vbCrLf.
                MyStringBuilder.Append(vbCrLf)
                MyStringBuilder.Append(Err)
            Next

            MyStringBuilder.Append(vbCrLf)

            Return MyStringBuilder.ToString
        End Function
    End Class

End Class
