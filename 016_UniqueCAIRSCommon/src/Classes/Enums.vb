Namespace Classes

    ''' <summary>
    ''' Enumerations shared by the schema classes; files reach them through Imports
    ''' Unique.CAIRS.Common.Classes as Enums.X.
    ''' </summary>
    Partial Public Class Enums

        ''' <summary>
        ''' Action classes that views of the facilities toolkit depend on. A member's name is the
        ''' action class name put into the view's meta properties (ActionClass.Add(X.ToString)).
        ''' </summary>
        Public Enum FacilitiesToolkitActionDependency
            SetManagement
        End Enum

    End Class

End Namespace
