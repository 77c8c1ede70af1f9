' Stand-in for CodeFluent.Runtime: the members the suite calls.
Namespace CodeFluent.Runtime
End Namespace
