' Exception raised when a connectivity record cannot be saved; it always carries the fixed text in
' mc_Message and can wrap an inner exception.
Option Strict On

Namespace Facilities.Connectivity
    <Serializable()> Public Class EmptyConnectivityDeleted
        Inherits Unique.CoreBase.Exceptions.WelbeNexException
        Private Const mc_Message As String = "This connectivity cannot be saved because the Dedicated Plant option has been set to 'Not Dedicated' or there is not a set device or circuit segment associated to it."
        Public Sub New()
            MyBase.New(mc_Message)
        End Sub
        Public Sub New(ByVal innerEx As Exception)
            MyBase.New(mc_Message, innerEx)
        End Sub
        ''' <summary>
        ''' Protected serialization constructor that goes with the Serializable attribute, so the
        ''' exception can be rebuilt when it is deserialized.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
End Namespace
