Imports System.IO.IsolatedStorage

Namespace ControlUtilities.Storage.SimpleSetting
    ''' <summary>
    ''' Supports storing and retrieving value (a string) in isolated storage
    ''' </summary>
    Public Class StringSettingManager
        Implements IDisposable

        Private m_fileName As String
        Private m_defaultValue As String

        Dim m_storage As StorageManager
        Private m_file As StringSettingFile

        Public Sub New(ByVal p_defaultValue As String)
            ' The default value's type names the file, giving "SimpleSystem.StringSettings.bin",
            ' so every manager built this way shares that file. A Nothing default throws here.
            Me.New(p_defaultValue, "Simple" & p_defaultValue.GetType.ToString() & "Settings.bin")
        End Sub

        ''' <param name="p_defaultValue">The value to return before a real value is stored</param>
        ''' <param name="p_fileName">The file name to save values to</param>
        Public Sub New(ByVal p_defaultValue As String, ByVal p_fileName As String)
            Me.m_fileName = p_fileName
            Me.m_defaultValue = p_defaultValue
            m_storage = New StorageManager(m_fileName)
            ' A read failure leaves an empty settings object, and so does a file holding another
            ' type, because the cast into m_file fails inside the Try. The next save overwrites
            ' the unreadable file.
            If m_storage.FileExists Then
                Try
                    m_file = m_storage.DeserializeFromFile

                Catch ex As Exception

                    ' On a corrupted file, reset everything
                    m_file = New StringSettingFile
                End Try
            Else
                ' When no file exists yet, create a new settings object
                m_file = New StringSettingFile
            End If
        End Sub

        ''' <summary>
        ''' Keys come from the form, parent and control names, so controls with the same names in
        ''' the same places share one value.
        ''' </summary>
        Public Function LoadSetting(ByVal p_control As Windows.Forms.Control) As String
            Dim key = m_storage.KeyForControl(p_control)
            Return Me.LoadSetting(key)
        End Function

        ''' <summary>
        ''' A stored Nothing is returned as Nothing; the default replaces only a missing key.
        ''' </summary>
        Public Function LoadSetting(ByVal key As String) As String
            If m_file.DictSearchItems IsNot Nothing Then
                If m_file.DictSearchItems.ContainsKey(key) Then
                    Return m_file.DictSearchItems(key)
                End If
            End If
            ' If this point is reached, there are no preferences stored, so return a default value
            Return m_defaultValue
        End Function

        Public Sub SaveSetting(ByVal p_control As Windows.Forms.Control, p_newValue As String)
            Dim key = m_storage.KeyForControl(p_control)
            Me.SaveSetting(key, p_newValue)
        End Sub

        ''' <summary>
        ''' Every save rewrites the whole file with all keys. Write failures are handled inside
        ''' StorageManager and do not reach the caller.
        ''' </summary>
        Public Sub SaveSetting(ByVal key As String, p_newValue As String)
            If m_file.DictSearchItems Is Nothing Then
                m_file.DictSearchItems = New Dictionary(Of String, String)
            End If

            If Not m_file.DictSearchItems.ContainsKey(key) Then
                m_file.DictSearchItems.Add(key, p_newValue)
            Else
                m_file.DictSearchItems(key) = p_newValue
            End If

            m_storage.SerializeToFile(m_file)
        End Sub
#Region "Subclass"

        <Serializable()> _
        Private Class StringSettingFile
            Public DictSearchItems As Dictionary(Of String, String)
        End Class
#End Region

#Region " IDisposable Support "
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                Me.disposedValue = True
                If disposing Then
                    If m_storage IsNot Nothing Then
                        m_storage.Dispose()
                    End If
                End If
            End If
        End Sub

#Region " IDisposable Support "
        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
#End Region
    End Class

End Namespace
