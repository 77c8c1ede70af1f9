' Stand-in for the LogicNP ShellObjects controls and CryptoLicensing component: the members the suite calls.
Namespace LogicNP
End Namespace
