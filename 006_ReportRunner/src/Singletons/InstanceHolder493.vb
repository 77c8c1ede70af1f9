' Call proxy: the next random number from 0 up to 1 (Random.NextDouble, as Rnd).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder493
        Public Shared Function NextValue(generator As Random) As Double
            Return generator.NextDouble()
        End Function
    End Class
End Namespace
