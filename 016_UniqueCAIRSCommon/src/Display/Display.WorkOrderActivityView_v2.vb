' Defines the work-order activity view display and its single List key. FillDisplaySchema sets a
' new WorkOrderActivityView as the source schema, sends the List key to
' Fill_WorkOrderActivityView_List, and throws through ThrowDisplayItemClassNotFoundException for
' any other key.
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.Display.Defaults

Namespace Display
#Region "Display Keys"
    Partial Class Keys
#Region "WorkOrderActivityView"
        Partial Public Class WorkOrderActivityView
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = NameOf(WorkOrderActivityView)


#Region "Display Keys"
            ''' <summary>
            ''' Resolves to "WorkOrderActivityView.List", the only key the fill dispatch accepts.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
#End Region

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData,
                                                    displayKey As String)

                Fill_WorkOrderActivityView(displaySchema, displayKey)
            End Sub

            Private Sub Fill_WorkOrderActivityView(displaySchema As DisplaySchemaData, displayKey As String)
                ' The source schema is set first, so it is in place before an unknown key throws.
                displaySchema.SourceSchema = New Schema.View.WorkOrderActivityView
                Select Case displayKey
                    Case Keys.WorkOrderActivityView.List
                        Fill_WorkOrderActivityView_List(displaySchema, displayKey)

                    Case Else
                        Me.ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub


        End Class
#End Region

    End Class
#End Region
End Namespace
