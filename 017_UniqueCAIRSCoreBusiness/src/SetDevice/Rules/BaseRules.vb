' Reports, per device type, where class of service is kept: SL100 and its subclass CS2100 give
' Directory_Line, while M1 and its subclass CS1000 give Set_Device.
Namespace SetDevice.Rules
	Public MustInherit Class BaseRules

		''' <summary>
		''' The protected constructor means only subclasses create rules, and each chooses its
		''' location by overriding ClassOfServiceLocation.
		''' </summary>
		Protected Sub New()
		End Sub

		Public MustOverride ReadOnly Property ClassOfServiceLocation() As ClassOfServiceLocationEnum

		Public Enum ClassOfServiceLocationEnum
			Set_Device = 0
			Directory_Line = 1
		End Enum

	End Class
	Public Class SL100
		Inherits BaseRules

		Public Sub New()
		End Sub

		Public Overrides ReadOnly Property ClassOfServiceLocation() As ClassOfServiceLocationEnum
			Get
				Return ClassOfServiceLocationEnum.Directory_Line
			End Get
		End Property

	End Class
	Public Class CS2100
		Inherits SL100

	End Class
	Public Class M1
		Inherits BaseRules

		Public Sub New()
		End Sub

		Public Overrides ReadOnly Property ClassOfServiceLocation() As ClassOfServiceLocationEnum
			Get
				Return ClassOfServiceLocationEnum.Set_Device
			End Get
		End Property

	End Class
	Public Class CS1000
		Inherits M1

	End Class
End Namespace
