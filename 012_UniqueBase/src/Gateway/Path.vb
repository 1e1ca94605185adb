' Lists three gateway paths: Direct, SOAP and WCF.
Namespace Gateway
Public Enum Path
	Direct
	SOAP
	WCF
End Enum
End Namespace
