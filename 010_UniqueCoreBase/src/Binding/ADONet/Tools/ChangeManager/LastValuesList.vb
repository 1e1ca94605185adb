' Remembers the last values seen for each key so callers can tell whether new values differ.
' ValuesMatch compares them with the stored entry, UpdateValues stores or replaces it, and
' ReturnAllKeys lists every key recorded so far. The comparison is left to the stored value's
' Match, so calling ValuesMatch before UpdateValues detects a change.
Namespace Binding.ADONet.Tools.ChangeManager
    Public Class LastValuesList(Of KeyType, ValueType As IValues)

        Private m_dictLoaded As Generic.Dictionary(Of KeyType, ValueType)

        Public Sub New()
            m_dictLoaded = New Generic.Dictionary(Of KeyType, ValueType)
        End Sub

        Public Function ValuesMatch(key As KeyType, value As ValueType) As Boolean
            Dim formerValues As ValueType
            formerValues = Nothing
            If m_dictLoaded.TryGetValue(key, formerValues) Then
                'Values for this key exist. Do they match the passed object? 
                Return formerValues.Match(value)
            End If
            ' An unknown key counts as no match, so the first time a key is seen it always reads
            ' as changed.
            Return False
        End Function

        Public Sub UpdateValues(key As KeyType, value As ValueType)
            m_dictLoaded(key) = value
        End Sub

        Public Function ReturnAllKeys() As Generic.HashSet(Of KeyType)
            Dim allKeys As New Generic.HashSet(Of KeyType)
            For Each KeyValueItem As Generic.KeyValuePair(Of KeyType, ValueType) In m_dictLoaded
                allKeys.Add(KeyValueItem.Key)
            Next
            Return allKeys
        End Function

    End Class
End Namespace
