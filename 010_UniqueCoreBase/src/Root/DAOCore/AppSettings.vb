' Defines three constant setting-key strings, each set to the same text as its own name.
Option Strict On

Namespace Root.DAOCore
    Public Class AppSettings

#Region " Fields without parameters"

        Public Const SolrArgs As String = "SolrArgs"
        Public Const SolrFolder As String = "SolrFolder"
        Public Const SolrURL As String = "SolrURL"


#End Region


    End Class
End Namespace
