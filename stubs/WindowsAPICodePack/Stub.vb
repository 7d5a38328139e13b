' Stand-in for the outside library WindowsAPICodePack (not served here): only the types and members that the project's files call.
