' Gives BillingUncertifiedBillsList its default field indexer and its view name; ViewFieldItem
' fills m_DbFields from ViewFields on first use and then finds a field by the enum member's name.
Option Explicit On
Option Strict On
Imports Unique.Utilities

Namespace Schema

    Partial Class View

        Partial Public Class BillingUncertifiedBillsList
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            Default Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Serves both TableOrViewName and ViewName with the shared ViewNameShared value.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

    End Class

End Namespace
