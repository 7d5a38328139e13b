' Lets the tests (tests/WRDB) reach the Friend members of the main program.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("WRDB.Tests")>
