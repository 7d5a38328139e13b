' Lets the tests (tests/Tasks) reach the Friend members of the tray program.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("WRDB.Tests")>
