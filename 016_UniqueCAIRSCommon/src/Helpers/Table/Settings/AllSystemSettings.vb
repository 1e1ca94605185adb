' Loads every setting row from a SystemSetting helper into a dictionary keyed by setting name,
' then serves lookups as text, Boolean or Integer. The dictionary is filled once in the
' constructor, so later changes to the table are not seen. The typed getters all go through
' GetValue, so a missing setting reaches the converter as empty text.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.Setting
Namespace Helpers.Table.Settings
Public Class AllSystemSettings

    Public DictSetting As Dictionary(Of String, SystemSetting.FieldValueClass)
    Public Sub New(ByVal p_helpSetting As SystemSetting)


        DictSetting = New Dictionary(Of String, SystemSetting.FieldValueClass)
        Dim lArr As List(Of SystemSetting.FieldValueClass) = p_helpSetting.GetAllRowValues()
        For Each lsetting As SystemSetting.FieldValueClass In lArr
            ' Add throws ArgumentException when two rows share a name. Keys compare
            ' case-sensitively.
            DictSetting.Add(lsetting.SettingName, lsetting)
        Next

    End Sub

    Private Function GetSetting(ByVal settingName As String) As SystemSetting.FieldValueClass
        ' Indexing throws KeyNotFoundException for an unknown name, whereas GetValue returns a
        ' default.
        Return DictSetting(settingName)
    End Function

    Public Function GetValue(ByVal settingName As String) As String
        Return GetValue(settingName, String.Empty)
    End Function

    Public Function GetValue(ByVal settingName As String, defaultValue As String) As String

        If DictSetting.ContainsKey(settingName) Then
            ' Any exception raised while reading or converting the stored value yields the
            ' default.
            Try
                Dim settValue As SystemSetting.FieldValueClass = Nothing
                If Not DictSetting.TryGetValue(settingName, settValue) Then Return defaultValue
                Return StringManip.ObjectToCStr(settValue.SettingValue)
            Catch ex As Exception
                Return defaultValue
            End Try
        Else
            Return defaultValue
        End If
    End Function

    Public Function GetValueAsBoolean(ByVal settingName As String, defaultValue As Boolean) As Boolean
        Return ConvHelper.TryStringToBoolean(GetValue(settingName), defaultValue)
    End Function

    ''' <summary>
    ''' Without a default, the result is whatever the converter gives for the text, including the
    ''' empty text of a missing name.
    ''' </summary>
    Public Function GetValueAsBoolean(ByVal settingName As String) As Boolean?
        Return ConvHelper.TryStringToBoolean(GetValue(settingName))
    End Function

    Public Function GetValueAsInteger(ByVal settingName As String, defaultValue As Integer) As Integer
        Return ConvHelper.TryInteger(GetValue(settingName), defaultValue)
    End Function

    Public Function GetValueAsInteger(ByVal settingName As String) As Integer?
        Return ConvHelper.TryInteger(GetValue(settingName))
    End Function

    Public Function SettingExists(ByVal settingName As String) As Boolean
        Return DictSetting.ContainsKey(settingName)
    End Function

    Public Function GetDetail(ByVal settingName As String) As SystemSetting.FieldValueClass
        ' Throws KeyNotFoundException for unknown names, so SettingExists can be checked first.
        Return DictSetting(settingName)
    End Function

End Class
End Namespace
