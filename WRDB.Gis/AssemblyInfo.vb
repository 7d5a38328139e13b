' The test project reaches the map window's Friend members (menus, layers, grid).
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("WRDB.Tests")>
