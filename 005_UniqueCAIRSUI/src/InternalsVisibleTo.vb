' The test project reaches the part's Friend helpers (UltraGridHelper).
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("UniqueCAIRSUI.Tests")>
