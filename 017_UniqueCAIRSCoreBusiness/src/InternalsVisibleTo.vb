' The tests reach the report builder's Friend classes (section factory, section values).
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("UniqueCAIRSCoreBusiness.Tests")>
