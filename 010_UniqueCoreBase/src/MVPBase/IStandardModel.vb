' Gives models a typed shallow copy: the ICloneable Clone forwards to the typed Clone, which
' copies fields with MemberwiseClone and casts the copy to T.
Imports System

Namespace MVPBase
	''' <summary>
	''' The "Model".
	''' </summary>
	''' <remarks></remarks>
	Public MustInherit Class StandardModel(Of T)
		Implements IStandardModel(Of T)
        Protected Sub New()
        End Sub

        Private Function CloneObject() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

        Public Overloads Function Clone() As T Implements IStandardModel(Of T).Clone
            ' Referenced objects stay shared with the original, and the cast needs the subclass to
            ' be a T.
            Return CType(Me.MemberwiseClone(), T)
        End Function

    End Class


    Public Class SelectedRecordEventArgs
        Inherits EventArgs
        Public SelectedRecord As Object
    End Class

End Namespace
