' Stand-in for the outside library BMD2Net (not served here): only the types and members that the project's files call.
