' Stand-in for the Chilkat library: the members the suite calls, handing on to served packages.
Namespace Chilkat
End Namespace
