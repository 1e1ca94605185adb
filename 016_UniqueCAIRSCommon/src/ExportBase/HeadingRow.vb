' Holds a heading's plain text, an optional HTML form of it and a font. The font defaults to
' FontManager.ApplyStandardFont called with size 8 and bold style.
Imports System.Drawing


Namespace ExportBase

Public Class HeadingRow
    Inherits Object

#Region " Fields "
    Private m_rawText As String
    Private m_HTMLText As String
    Private m_font As Font = Display.FontManager.ApplyStandardFont(8, Drawing.FontStyle.Bold)
#End Region

#Region " Properties "
    Public Property RawText() As String
        Get
            Return m_rawText
        End Get
        Set(ByVal Value As String)
            m_rawText = Value
        End Set
    End Property

    Public Property HTMLText() As String
        Get
            ' A VB string comparison treats Nothing as equal to String.Empty, so unset HTML text
            ' falls back to the raw text.
            If m_HTMLText = String.Empty Then
                Return m_rawText
            Else
                Return m_HTMLText
            End If
        End Get
        Set(ByVal Value As String)
            m_HTMLText = Value
        End Set
    End Property

    Public ReadOnly Property HasHTMLText() As Boolean
        Get
            ' By the same comparison, Nothing counts as no HTML text.
            Return (m_HTMLText <> String.Empty)
        End Get
    End Property

    Public Property Font() As Font
        Get
            Return m_font
        End Get
        Set(ByVal value As Font)
            ' Assigning Nothing is ignored and the previous font is kept.
            If value IsNot Nothing Then
                m_font = value
            End If
        End Set
    End Property
#End Region

End Class

End Namespace
