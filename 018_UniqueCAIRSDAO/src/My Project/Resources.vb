Option Strict On
Option Explicit On

' The part's message strings (My.Resources.X and My.Resources.Resources.X). The resource file
' they were generated from is not in the repository, so the texts are kept here; each takes the
' arguments its callers pass to String.Format.
Namespace My.Resources

    Friend Module Resources

        ''' <summary>{0} = the action key the DAO does not handle.</summary>
        Friend ReadOnly Property InvalidAction As String
            Get
                Return "The action {0} is not valid for this data object."
            End Get
        End Property

        ''' <summary>{0} = the name of the data (DAOBaseHelper.NameOfData) whose delete hit a reference constraint.</summary>
        Friend ReadOnly Property ItemCurrentlyInUse As String
            Get
                Return "This {0} is currently in use by other records and cannot be deleted."
            End Get
        End Property

        ''' <summary>{0} = the database type named in the settings.</summary>
        Friend ReadOnly Property DataBaseNotSupported As String
            Get
                Return "The database type {0} is not supported."
            End Get
        End Property

        Friend ReadOnly Property ThisActionIsNotSupportedForThisDatabaseType As String
            Get
                Return "This action is not supported for this database type."
            End Get
        End Property

        Friend ReadOnly Property DisplayMustHaveTable As String
            Get
                Return "The display must contain at least one table."
            End Get
        End Property

        ''' <summary>{0} = the display key the user has no privilege for.</summary>
        Friend ReadOnly Property NoPrivilegesForDisplay As String
            Get
                Return "You do not have privileges for the display {0}."
            End Get
        End Property

    End Module

End Namespace
