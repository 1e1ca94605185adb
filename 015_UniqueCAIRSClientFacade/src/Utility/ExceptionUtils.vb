' Builds ApplicationExceptions whose message starts with the name of a BasicExceptionId.
Namespace Global.Unique.UtilityBase

    Public Enum BasicExceptionId
        SscIdApplication = 1
    End Enum

    ''' <summary>
    ''' Wraps a failure as an ApplicationException that names its exception id.
    ''' </summary>
    Public NotInheritable Class ExceptionUtils

        Public Shared Function CreateApplicationException(p_exception As Exception, p_id As BasicExceptionId) As ApplicationException
            ' For SscIdApplication and an inner message "Timeout", the message is
            ' "SscIdApplication: Timeout", and p_exception becomes the InnerException.
            Return New ApplicationException(p_id.ToString() & ": " & p_exception.Message, p_exception)
        End Function

        Public Shared Function CreateApplicationException(p_id As BasicExceptionId) As ApplicationException
            ' With no inner exception, the message is only the id's name.
            Return New ApplicationException(p_id.ToString())
        End Function

    End Class

End Namespace
