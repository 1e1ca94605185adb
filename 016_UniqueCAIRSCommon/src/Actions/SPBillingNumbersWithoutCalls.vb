' Defines the single list key for service-provider billing numbers without calls. Every other
' basic-action property returns Nothing. GetAllActions relies only on the shared helper, and no
' state is kept.
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms
Imports Unique.CoreBase

Namespace Actions
    Public Class SPBillingNumbersWithoutCalls
        Implements ActionBase.IActionClass
        Implements ActionBase.IActionBasic

#Region "Public Constants"

        Public Const ClassName As String = "SPBillingNumbersWithoutCalls"
        ''' <summary>
        ''' The only key in this class: "SPBillingNumbersWithoutCalls.LIST".
        ''' </summary>
        Public Const List As String = ClassName & ".LIST"

#End Region
#Region "Implement Interfaces"

#Region "IActionBasic"

        ''' <summary>
        ''' Returns Nothing, whereas the other shown classes return String.Empty for absent keys.
        ''' VB's = operator treats the two as equal, but a reference check or a .Length call does
        ''' not.
        ''' </summary>
        Public ReadOnly Property DeleteKey() As String Implements ActionBase.IActionBasic.DeleteKey
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements ActionBase.IActionBasic.InsertBeginKey
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements ActionBase.IActionBasic.InsertKey
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements ActionBase.IActionBasic.SelectKey
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements ActionBase.IActionBasic.UpdateKey
            Get
                Return Nothing
            End Get
        End Property

#End Region
#Region "IActionClass"

        Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
            Get
                ' Formatted from the runtime type name rather than from ClassName.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
            Dim h As New Collections.Hashtable
            ' The helper receives the flag, and the class adds nothing afterwards, so the table
            ' holds only the helper's entries.
            AddBasic.AddBasicActionsToHashTable(h, Me, includeSubActions)

            Return h
        End Function

#End Region

#End Region

    End Class
End Namespace
