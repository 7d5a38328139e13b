' Lets the tests (tests/Reports) reach the Friend members of the report forms.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("WRDB.Tests")>
