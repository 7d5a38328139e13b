' Stand-in for the outside library Microsoft.Reporting.WinForms (not served here): only the types and members that the project's files call.
