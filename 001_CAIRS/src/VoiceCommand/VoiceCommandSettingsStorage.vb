Imports CAIRS.ControlUtilities.Storage
Imports Microsoft.SqlServer.MessageBox

Namespace VoiceCommand
''' <summary>
''' This class handles to load VoiceCommandSettings from a settings file or will return default settings if file is not found
''' </summary>
Public Class VoiceCommandSettingsStorage
    ''' <summary>
    ''' Changing this name makes Load miss any existing file and fall back to defaults.
    ''' </summary>
    Private Const mc_FileName As String = "VoiceCommandSettings.bin"

    ''' <summary>
    ''' Loads settings from a settings file or will return default settings if file is not found
    ''' </summary>
    ''' <returns>VoiceCommandSettings</returns>
    ''' <remarks></remarks>
    Public Shared Function Load() As VoiceCommandSettings
        Dim storage As New StorageManager(mc_FileName)
        Dim obj As VoiceCommandSettings = Nothing

        If storage.FileExists() = True Then
            Try
                ' A read or parse failure is swallowed and obj stays Nothing, so a damaged file
                ' yields defaults; the error is shown only in debug mode.
                obj = storage.DeserializeFromJSONFile(Of VoiceCommandSettings)()
            Catch ex As Exception
                If Main.DebugMode = True Then
                    DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Warning, "Error while loading voice settings")
                End If

            End Try
        End If
        If obj Is Nothing Then
            obj = New VoiceCommandSettings
            obj.SetDefault()
        End If

        Return obj
    End Function


    ''' <summary>
    ''' Saves settings in a settings file
    ''' </summary>
    ''' <param name="obj">VoiceCommandSettings</param>
    ''' <remarks></remarks>
    Public Shared Sub Save(obj As VoiceCommandSettings)

        ' A failed save is not reported to the caller, and outside debug mode it is silent.
        Try
            Dim storage As New StorageManager(mc_FileName)
            storage.SerializeToJSONFile(obj)

        Catch ex As Exception
            If Main.DebugMode = True Then
                DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Warning, "Error while saving voice settings")
            End If

        End Try
    End Sub

End Class
End Namespace
