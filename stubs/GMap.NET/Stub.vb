' Stand-in for the outside library GMap.NET (not served here): only the types and members that the project's files call.
