' Stand-in for the outside library wContour (not served here): only the types and members that the project's files call.
