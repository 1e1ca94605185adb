Imports System.ComponentModel

Namespace JuniorScripts

    ''' <summary>
    ''' The junior scripts of a set of switch features, one Script per feature, bound to the prompt
    ''' grid (JuniorScriptDisplay): the scripts are its rows, their fields the child rows.
    ''' </summary>
    Public Class ScriptCollection
        Inherits BindingList(Of Script)

        Private ReadOnly m_confSet As ConfiguredSetDevice
        Private ReadOnly m_scriptType As ScriptType

        ''' <summary>Raised when a field's value changed which fields (child rows) are visible.</summary>
        Public Event VisibleRowsChanged As EventHandler

        ''' <summary>An empty collection; features are added with AddItemToCollection.</summary>
        Public Sub New(ByVal confSet As ConfiguredSetDevice, ByVal scriptType As ScriptType)
            m_confSet = confSet
            m_scriptType = scriptType
        End Sub

        ''' <summary>
        ''' One script for each feature row of the table, in the table's order. When the table has a
        ''' DoCode column, only the rows whose DoCode is True get a script.
        ''' </summary>
        Public Sub New(ByVal featTable As DataTable, ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType, ByVal confSet As ConfiguredSetDevice, ByVal scriptType As ScriptType, ByVal switchGuid As Guid)
            Me.New(confSet, scriptType)
            Dim hasDoCode As Boolean = featTable.Columns.Contains("DoCode")
            For Each feature As DataRow In featTable.Rows
                If feature.RowState = DataRowState.Deleted Then Continue For
                If hasDoCode AndAlso Not (TypeOf feature("DoCode") Is Boolean AndAlso CBool(feature("DoCode"))) Then Continue For
                AddItemToCollection(feature, btnNumber, btnType, switchGuid)
            Next
        End Sub

        ''' <summary>Adds the script of one feature row.</summary>
        Public Sub AddItemToCollection(ByVal feature As DataRow, ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType, ByVal switchGuid As Guid, Optional ByVal featureGuidColumn As String = "GUID")
            Dim script As New Script(feature, btnNumber, btnType, m_confSet, m_scriptType, switchGuid, featureGuidColumn)
            AddHandler script.VisibleFieldsChanged, AddressOf Script_VisibleFieldsChanged
            Add(script)
        End Sub

        ''' <summary>
        ''' The compiled code of the scripts (see Script.GetCompiledCode): with collectionItem 0 that
        ''' of every script in order, otherwise that of the collectionItem-th script alone (1 is the
        ''' first); a number past the end gives an empty string.
        ''' </summary>
        Public Function GetCompiledCode(ByVal fkmFeatures As Boolean, ByVal collectionItem As Integer) As String
            If collectionItem > 0 Then
                If collectionItem > Count Then Return String.Empty
                Return Item(collectionItem - 1).GetCompiledCode(fkmFeatures)
            End If
            Dim sb As New System.Text.StringBuilder
            For Each script As Script In Me
                Dim code As String = script.GetCompiledCode(fkmFeatures)
                ' Feature key texts are separated like their values; command codes already start
                ' with their line separator.
                If fkmFeatures AndAlso sb.Length > 0 AndAlso code.Length > 0 Then sb.Append(" ")
                sb.Append(code)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Saves every prompt's value as its default.</summary>
        Public Sub SaveDefaultValues()
            For Each script As Script In Me
                script.SaveDefaultValues()
            Next
        End Sub

        Private Sub Script_VisibleFieldsChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent VisibleRowsChanged(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
