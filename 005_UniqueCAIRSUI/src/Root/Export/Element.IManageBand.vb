Namespace Root.Export
    Partial Public MustInherit Class Element

        ''' <summary>
        ''' Adds report elements to a band.
        ''' </summary>
        Public Interface IManageBand
            Inherits IAddCommon, IAddText, IAddHorizontalRule, IAddGrid, IAddTable, IAddGap
        End Interface

        ''' <summary>
        ''' Adds report elements to a band header.
        ''' </summary>
        Public Interface IManageBandHeader
            Inherits IAddCommon, IAddText, IAddHorizontalRule, IAddGrid, IAddTable, IAddGap
        End Interface

    End Class
End Namespace
