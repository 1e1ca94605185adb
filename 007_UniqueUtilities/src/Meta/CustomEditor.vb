' Unique.Meta.DBSchema.CustomEditor of 022_Unique (Meta/DBSchema/CustomEditor.cs), built here:
' DBField names it and it uses Encrypt, so the lower assembly's copy is the one built.
Namespace Global.Unique.Meta.DBSchema
    ''' <summary>
    ''' A plain instance with an empty EditorKey passes values through unchanged. A non-empty key
    ''' makes it hand every translation to the editor GetEditor builds for that key, which is
    ''' created once and cached.
    ''' </summary>
    <Serializable>
    Public Class CustomEditor
        Public Sub New()
        End Sub

        Public Sub New(ByVal p_editorKey As String)
            Me.EditorKey = p_editorKey
        End Sub

        ''' <summary>
        ''' This holds the editor resolved from EditorKey on first use, and it is kept for the life
        ''' of this instance.
        ''' </summary>
        Private m_internalEditor As CustomEditor

        Public Overridable Function TranslateValueFromClient(ByVal newValue As Object) As Object
            If IsDefaultEditor() Then Return newValue
            Return ResolveEditor().TranslateValueFromClient(newValue)
        End Function

        Public Overridable Function TranslateValueToClient(ByVal rawValue As Object) As Object
            If IsDefaultEditor() Then Return rawValue
            Return ResolveEditor().TranslateValueToClient(rawValue)
        End Function

        Public Property EditorKey As String

        Public Overridable Function ShouldHideText() As Boolean
            If IsDefaultEditor() Then Return False
            Return ResolveEditor().ShouldHideText()
        End Function

        Private Function IsDefaultEditor() As Boolean
            Return String.IsNullOrEmpty(EditorKey)
        End Function

        Private Function ResolveEditor() As CustomEditor
            If IsDefaultEditor() Then Return Me
            ' A subclass whose DefaultKey matches its own key serves itself instead of building
            ' another copy of itself.
            If EditorKey = Me.DefaultKey() Then Return Me
            If m_internalEditor Is Nothing Then
                ' Passing allowDefault False makes an unknown key throw rather than fall back to
                ' pass-through. The check below then rejects a built editor whose key differs from
                ' its own DefaultKey.
                m_internalEditor = GetEditor(EditorKey, False)
                If m_internalEditor.EditorKey <> m_internalEditor.DefaultKey() Then
                    Throw New ApplicationException("Invalid custom editor.  Editor Key does not match.")
                End If
            End If
            Return m_internalEditor
        End Function

        Public Overridable Function DefaultKey() As String
            Return String.Empty
        End Function

        ''' <summary>
        ''' Only JsonPassword.Key is recognised. Any other key, including Nothing or empty, throws
        ''' when allowDefault is False and otherwise yields a pass-through editor.
        ''' </summary>
        Public Shared Function GetEditor(ByVal key As String, ByVal allowDefault As Boolean) As CustomEditor
            Select Case key
                Case CustomEditor.JsonPassword.Key
                    Return New JsonPassword()
                Case Else
                    If Not allowDefault Then
                        Throw New ApplicationException("No editor defined for key, " & key)
                    End If
            End Select
            Return New CustomEditor()
        End Function

        <Serializable>
        Public Class JsonPassword
            Inherits CustomEditor

            Public Const Key As String = "JsonPassword"

            Public Sub New()
                MyBase.New(JsonPassword.Key)
            End Sub

            Public Overrides Function DefaultKey() As String
                Return CustomEditor.JsonPassword.Key
            End Function

            Public Overrides Function TranslateValueFromClient(ByVal newValue As Object) As Object
                Dim rawPassword As String = If(newValue IsNot Nothing, newValue.ToString(), Nothing)
                ' Nothing and empty strings are returned as given, so a cleared password is stored
                ' as is. Anything else is encrypted with a fresh salt and stored as Data JSON.
                If String.IsNullOrEmpty(rawPassword) Then Return newValue
                Return Data.SetForCairs(rawPassword).SerializeJson()
            End Function

            Public Overrides Function TranslateValueToClient(ByVal rawValue As Object) As Object
                ' The client only sees a fixed mask for a set value and an empty string for an
                ' unset one; the stored text is never sent back.
                If String.IsNullOrEmpty(If(rawValue IsNot Nothing, rawValue.ToString(), Nothing)) Then Return String.Empty
                Return "********"
            End Function

            Public Function TranslateDirect(ByVal value As String) As Data
                ' Empty input yields an empty Data rather than Nothing, so callers can read its
                ' fields without a null check.
                If String.IsNullOrEmpty(value) Then Return New Data()
                Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Data)(value)
            End Function

            Public Overrides Function ShouldHideText() As Boolean
                Return True
            End Function

            Public Class Data
                Public Shared Function SetForSource(ByVal encPassword As String, ByVal sourceName As String, ByVal algorithm As String, Optional ByVal saltValue As String = "") As Data
                    Dim jsonData As New Data()
                    jsonData.EncryptedData = encPassword
                    jsonData.Algoritm = algorithm
                    jsonData.SaltValue = saltValue
                    jsonData.Source = sourceName
                    Return jsonData
                End Function

                Public Shared Function SetFromSwitch(ByVal switchEncPassword As String, ByVal switchAlgorithm As String) As Data
                    ' These values keep the encrypted text exactly as given, with no salt.
                    Return SetForSource(switchEncPassword, "3C", switchAlgorithm, String.Empty)
                End Function

                Public Shared Function SetForCairs(ByVal rawPassword As String) As Data
                    ' A new GUID salts each call, so storing the same password twice gives
                    ' different EncryptedData. The salt is kept in the JSON so GetCairsRawText can
                    ' decrypt it.
                    Dim saltValue As String = System.Guid.NewGuid().ToString()
                    Dim eng As New Global.Unique.Utilities.Encrypt()
                    Return SetForSource(eng.EncryptText(rawPassword, saltValue), mc_cairsSource, "3DES", saltValue)
                End Function

                Private Const mc_cairsSource As String = "cairs"

                ''' <summary>
                ''' These property names are the JSON field names written by SerializeJson and read
                ''' by TranslateDirect, so renaming one breaks values already stored.
                ''' </summary>
                Public Property Algoritm As String
                Public Property Source As String
                Public Property SaltValue As String
                Public Property EncryptedData As String

                Public Function IsFromCairs() As Boolean
                    Return Me.Source = mc_cairsSource
                End Function

                Public Function ResolveDirectPassword() As String
                    ' Only values from other sources return their EncryptedData here. Values
                    ' encrypted by SetForCairs return a fixed placeholder and need GetCairsRawText
                    ' instead.
                    If Me.IsFromCairs() Then Return "(pending)"
                    Return Me.EncryptedData
                End Function

                Public Function GetCairsRawText() As String
                    Dim eng As New Global.Unique.Utilities.Encrypt()
                    Return eng.DecryptText(EncryptedData, SaltValue)
                End Function

                Public Function SerializeJson() As String
                    Return Newtonsoft.Json.JsonConvert.SerializeObject(Me)
                End Function
            End Class
        End Class
    End Class
End Namespace
