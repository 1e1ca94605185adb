' Wraps Infragistics report bands and band headers behind small interfaces, one per kind of
' element (text, rule, grid, table, gap), so report code can add content to either through the
' same calls. The factory methods return a wrapper typed as IManageBand or IManageBandHeader. Each
' wrapper holds the band or header it was given and forwards every Add call unchanged, returning
' the new element for the caller to fill.
Imports I_INFS = Infragistics.Documents.Report
Imports I_INFB = Infragistics.Documents.Report.Band
Imports I_INFG = Infragistics.Documents.Report.Grid
Imports I_INFT = Infragistics.Documents.Report.Text
Imports I_INFTA = Infragistics.Documents.Report.Table

Namespace Root.Export
    Partial Public MustInherit Class Element

        ''' <summary>
        ''' What every band and band header helper offers: text. Callers that add other elements
        ''' cast it to the IAdd* interface of that element.
        ''' </summary>
        Public Interface IAddCommon
            Inherits IAddText
        End Interface

        Public Interface IAddGrid
            Function AddGrid() As I_INFG.IGrid
        End Interface

        Public Interface IAddText
            Function AddText() As I_INFT.IText
        End Interface

        Public Interface IAddHorizontalRule
            Function AddRule() As I_INFS.IRule
        End Interface

        Public Interface IAddTable
            Function AddTable() As I_INFTA.ITable
        End Interface

        Public Interface IAddGap
            Function AddGap() As I_INFS.IGap
        End Interface

        ''' <summary>
        ''' Forwards each Add call to the wrapped band header, so header content goes through the
        ''' same interfaces as band content.
        ''' </summary>
        Private Class BandHeaderHelper
            Implements IManageBandHeader

            Private m_myComponent As I_INFB.IBandHeader

            Public Sub New(ByVal p_myHeader As I_INFB.IBandHeader)
                m_myComponent = p_myHeader
            End Sub

            Public Function AddText() As I_INFT.IText Implements IAddText.AddText
                Return m_myComponent.AddText
            End Function

            Public Function AddRule() As I_INFS.IRule Implements IAddHorizontalRule.AddRule
                Return m_myComponent.AddRule()
            End Function

            Public Function AddGrid() As I_INFG.IGrid Implements IAddGrid.AddGrid
                Return m_myComponent.AddGrid()
            End Function

            Public Function AddTable() As I_INFTA.ITable Implements IAddTable.AddTable
                Return m_myComponent.AddTable
            End Function

            Public Function AddGap() As I_INFS.IGap Implements IAddGap.AddGap
                Return m_myComponent.AddGap
            End Function
        End Class

        ''' <summary>
        ''' Forwards each Add call to the wrapped band in the same way.
        ''' </summary>
        Private Class BandHelper
            Implements IManageBand

            Private m_myComponent As I_INFB.IBand

            Public Sub New(ByVal p_myBand As I_INFB.IBand)
                m_myComponent = p_myBand
            End Sub

            Public Function AddText() As I_INFT.IText Implements IAddText.AddText
                Return m_myComponent.AddText
            End Function

            Public Function AddRule() As I_INFS.IRule Implements IAddHorizontalRule.AddRule
                Return m_myComponent.AddRule()
            End Function

            Public Function AddGrid() As I_INFG.IGrid Implements IAddGrid.AddGrid
                Return m_myComponent.AddGrid()
            End Function

            Public Function AddTable() As I_INFTA.ITable Implements IAddTable.AddTable
                Return m_myComponent.AddTable
            End Function

            Public Function AddGap() As I_INFS.IGap Implements IAddGap.AddGap
                Return m_myComponent.AddGap
            End Function
        End Class

        ''' <summary>
        ''' Both factories return only the interface, keeping the helper classes private. Each call
        ''' creates a new wrapper that stores its argument without checks, so a Nothing argument
        ''' fails only at the first Add call.
        ''' </summary>
        Public Shared Function GetHeaderHelper(ByVal myComponent As I_INFB.IBandHeader) As IManageBandHeader
            Return New BandHeaderHelper(myComponent)
        End Function


        Public Shared Function GetBandHelper(ByVal myComponent As I_INFB.IBand) As IManageBand
            Return New BandHelper(myComponent)
        End Function

    End Class
End Namespace
