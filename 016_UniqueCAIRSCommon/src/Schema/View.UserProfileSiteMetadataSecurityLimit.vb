' Describes the user profile site metadata security limit view: its name and its lazily built,
' cached field collection.
Option Strict On

Imports Unique.Utilities

Namespace Schema
Partial Public Class View

    Partial Public Class UserProfileSiteMetadataSecurityLimit
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        ''' <summary>
        ''' Returns ViewNameShared, which serves both interfaces' name members.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If (m_DbFields Is Nothing) Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Reads through ViewFields so the cache is filled first, then looks the field up by its
        ''' enum name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If (IsNothing(m_DbFields)) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

    End Class

End Class
End Namespace
