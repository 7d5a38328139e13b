' Lets the test project reach the graph engine's Friend members.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("WRDB.Tests")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("WRDBGis")>
