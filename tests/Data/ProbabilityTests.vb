' Checks modProbability's CalcStats on three values and checks that Normal undoes NormalInv.
Imports Xunit
Imports WRDB.Data

Public Class ProbabilityTests

    <Fact>
    Public Sub CalcStats_GivesSampleStatistics()
        Dim Sum, Mean, StdDev, MinValue, MaxValue As Double
        Dim Count As Integer
        modProbability.CalcStats({2.0, 4.0, 6.0}, Sum, Mean, StdDev, Count, MinValue, MaxValue)
        Assert.Equal(12.0, Sum)
        Assert.Equal(4.0, Mean)
        ' The mean is 4, so the deviations are -2, 0 and 2, and their squares sum to 8; 8/(n-1) =
        ' 4 gives sqrt 2.
        Assert.Equal(2.0, StdDev, 9)
        Assert.Equal(3, Count)
        Assert.Equal(2.0, MinValue)
        Assert.Equal(6.0, MaxValue)
    End Sub

    <Fact>
    Public Sub NormalInv_IsTheInverseOfNormal()
        Assert.Equal(0.0, modProbability.NormalInv(0.5))
        Assert.Equal(0.0, modProbability.NormalInv(1.0))
        For Each p In {0.05, 0.25, 0.9}
            ' The round trip only has to match p to two decimal places.
            Assert.Equal(p, modProbability.Normal(modProbability.NormalInv(p)), 2)
        Next
    End Sub

End Class
