' Stand-in for the SmartXLS spreadsheet library: the members the suite calls.
Namespace SmartXLS
End Namespace
