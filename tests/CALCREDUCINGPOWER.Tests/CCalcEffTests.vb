Public Class CCalcEffTests

    ''' <summary>
    ''' SF-JR is held at 200/60 and 400/60 with other losses; SF-HR's first 200/60 record is
    ''' disabled, with an enabled one after it; inverter records exist for MM-EFS at 20 and 50 Hz.
    ''' </summary>
    Private Shared Sub UseTable()
        LossTable.Use(Record(1, 1, 200, 60, 1000), Record(1, 1, 400, 60, 500),
                      Record(2, 1, 200, 60, 800, enable:=0), Record(2, 1, 200, 60, 600),
                      Record(4, 2, 200, 20, 300), Record(4, 2, 200, 50, 600))
    End Sub

    <Theory>
    <InlineData(1, "400 / 60", 60.0, 0, 6000.0, 500.0)>
    <InlineData(1, "200 / 60", 60.0, 0, 6000.0, 1000.0)>
    <InlineData(2, "200 / 60", 20.0, 3, 2000.0, 300.0)>
    <InlineData(2, "200 / 60", 35.0, 3, 3500.0, 450.0)>
    Public Sub EfficiencyComesFromTheMatchingRecordsLoss(ByVal runType As Integer, ByVal voltFreq As String, ByVal freq As Double,
                                                         ByVal slot As Integer, ByVal outputW As Double, ByVal lossW As Double)
        UseTable()
        Dim effs As Double() = New CCalcEff().ExtractDataAndCalcEff(runType, 7.5, 4, voltFreq, freq, 80)
        Assert.Equal(outputW / (outputW + lossW) * 100, effs(slot), 6)
    End Sub

    <Fact>
    Public Sub DisabledFirstMatchOrNoMatchGivesMinusOne()
        UseTable()
        Dim calc As New CCalcEff()
        Assert.Equal({-1.0, -1.0, -1.0, -1.0}, calc.ExtractDataAndCalcEff(1, 7.5, 4, "200 / 50", 50, 80))
        Dim effs As Double() = calc.ExtractDataAndCalcEff(1, 7.5, 4, "200 / 60", 60, 80)
        Assert.Equal(-1.0, effs(1))
        Assert.Equal(-1.0, effs(3))
        ' Between 50 and 60 Hz the 60 Hz neighbour is missing.
        Assert.Equal(-1.0, calc.ExtractDataAndCalcEff(2, 7.5, 4, "200 / 60", 55, 80)(3))
    End Sub

    <Fact>
    Public Sub LossFitAndLerpFollowTheirInputs()
        Dim calc As New CCalcEff()
        ' Loss = 100 + 0.05 x^2 over the five load points, read at 80 %.
        Dim x As Double() = {25, 50, 75, 100, 125}
        Dim y As Double() = x.Select(Function(v) 100 + 0.05 * v * v).ToArray()
        Assert.Equal(420.0, calc.CalcLossW(x, y, 80), 6)
        Assert.Equal(450.0, CCalcEff.Lerp(35, 20, 50, 300, 600), 9)
        Assert.Equal(600.0, CCalcEff.Lerp(35, 20, 20, 300, 600))
    End Sub

End Class
