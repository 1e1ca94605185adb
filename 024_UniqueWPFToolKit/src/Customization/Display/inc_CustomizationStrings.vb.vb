#Region "Using..."

#End Region

Namespace Customization.Display
#Region "PROPERTIES"


#End Region

#Region "FUNCTIONS & SUBROUTINES"

#End Region

#Region "INITIALIZATION"


#End Region
End Namespace
