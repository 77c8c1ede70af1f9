' Stand-in for the Crystal Reports engine and viewer (CrystalDecisions.*): loads a plain-text report definition and writes real exports.
Namespace CrystalDecisions.CrystalReports.Engine
End Namespace
