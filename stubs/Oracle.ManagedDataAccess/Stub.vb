' Stand-in for the outside library Oracle.ManagedDataAccess (not served here): only the types and members that the project's files call.
