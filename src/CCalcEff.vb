''' <summary>
''' Estimates motor efficiency at a given load percentage for up to four machine types. It looks up
''' tabulated watt losses, fits a curve through them and compares the loss with output power.
''' ExtractDataAndCalcEff drives the work: for each machine type it calls ReadLossFromData to find a
''' record matching the rating. It passes that record's five losses to CalcLossW, which fits a
''' quadratic and evaluates it at the requested load, then turns the loss into a percentage. An
''' inverter frequency between tabulated points is handled by reading both neighbouring tables and
''' blending the two losses with Lerp.
''' </summary>
Public Class CCalcEff

    Private Enum eMachineType
        SFJR = 1
        SFHR
        SFPR
        MMEFS
    End Enum

    Private Enum eRunType
        COMMERCIAL = 1  '//定速
        INVERTER        '//變頻
    End Enum

    ''' <summary>
    ''' 抽出 Data 檔對應的 Loss 數值去計算電機的效率
    ''' </summary>
    Public Function ExtractDataAndCalcEff(ByVal iRunType As Integer, ByVal dVolumekW As Double, ByVal iPoleCnt As Integer, _
                                          ByVal sVoltFreq As String, ByVal dFreq As Double, ByVal dLoadF100 As Double) As Double()
        ' Slot i-1 holds the efficiency for machine type i (1 to 4). A value of -1 marks a type
        ' with no usable record; every slot stays -1 when iRunType is neither 1 nor 2.
        Dim dVal(3) As Double
        Dim dblLoadF(4) As Double
        Dim dblVolt As Double
        Dim i As Integer

        dVal(0) = -1                   '//ex: 30% 負載效率
        dVal(1) = -1
        dVal(2) = -1
        dVal(3) = -1
        ' Load percentages paired by position with a record's five loss values; they form the X
        ' side of the curve fit in CalcLossW.
        dblLoadF(0) = 25
        dblLoadF(1) = 50
        dblLoadF(2) = 75
        dblLoadF(3) = 100
        dblLoadF(4) = 125
        If iRunType = eRunType.INVERTER Then           '//變頻機型       : 變頻機型需要用額定頻率來判斷機型
            Dim bTableF As Boolean
            Dim dblHighTableF, dblLowTableF As Double
            bTableF = True
            dblHighTableF = -1
            dblLowTableF = -1
            ' Tabulated inverter frequencies are 3, 20, 50 and 60 Hz. An exact match reads one
            ' table. A value strictly between two neighbours sets bTableF False with the
            ' bracketing pair. Any other frequency, such as 70, keeps bTableF True and is looked
            ' up directly, so it succeeds only if a record with that frequency exists.
            If dFreq = 3 Then '3
                bTableF = True
            ElseIf 3 < dFreq And dFreq < 20 Then
                bTableF = False
                dblHighTableF = 20
                dblLowTableF = 3
            ElseIf dFreq = 20 Then '20
                bTableF = True
            ElseIf 20 < dFreq And dFreq < 50 Then
                bTableF = False
                dblHighTableF = 50
                dblLowTableF = 20
            ElseIf dFreq = 50 Then '50
                bTableF = True
            ElseIf 50 < dFreq And dFreq < 60 Then
                bTableF = False
                dblHighTableF = 60
                dblLowTableF = 50
            ElseIf dFreq = 60 Then '60
                bTableF = True
            End If

            ' Inverter records are always looked up at 200 V; sVoltFreq is not used on this path.
            dblVolt = 200
            If bTableF = True Then
                Dim dblLossArray(4), dblLoadF_W As Double
                For i = 1 To 4
                    If ReadLossFromData(i, eRunType.INVERTER, dVolumekW, _
                       iPoleCnt, dblVolt, dFreq, dblLossArray) = True Then
                        dblLoadF_W = CalcLossW(dblLoadF, dblLossArray, dLoadF100)

                        ' Inverter output scales with frequency relative to 60 Hz. For example,
                        ' 7.5 kW at 30 Hz and 100% load gives 7.5 × 0.5 × 1 × 1000 = 3750 W, and a
                        ' 250 W loss yields 3750 / 4000 × 100 = 93.75%.
                        Dim dblLoadF_KW As Double = dVolumekW * (dFreq / 60.0) * (dLoadF100 / 100.0) * 1000  ' 單位轉換

                        '---由 dblLoadF_kW 計算效率, dblLoadF_W: 單位是瓦特
                        dVal(i - 1) = dblLoadF_KW / (dblLoadF_KW + dblLoadF_W) * 100
                    End If
                Next
            Else
                '—  還原內插值,再算Loss
                ' ex:20<Freq<50 =>: 由 Loss(20Hz), Loss(50Hz) 內插
                Dim dblLossArrayHigh(4), dblLossArrayLow(4) As Double
                Dim dblLoadF_WH, dblLoadF_WL, dblLoadF_W As Double
                Dim dblLoadF_KW As Double
                For i = 1 To 4

                    ' Both bracketing records must exist and be enabled, otherwise the type keeps
                    ' -1. AndAlso skips the low-frequency read when the high one fails.
                    If ReadLossFromData(i, eRunType.INVERTER, dVolumekW, _
                      iPoleCnt, dblVolt, dblHighTableF, dblLossArrayHigh) = True AndAlso _
                       ReadLossFromData(i, eRunType.INVERTER, dVolumekW, _
                      iPoleCnt, dblVolt, dblLowTableF, dblLossArrayLow) = True Then
                        dblLoadF_WH = CalcLossW(dblLoadF, dblLossArrayHigh, dLoadF100)
                        dblLoadF_WL = CalcLossW(dblLoadF, dblLossArrayLow, dLoadF100)
                        ' The fitted losses are interpolated, not the raw tables. For example, at
                        ' 35 Hz with 300 W at 20 Hz and 450 W at 50 Hz, the loss is 300 + (150 /
                        ' 30) × 15 = 375 W.
                        dblLoadF_W = Lerp(dFreq, dblLowTableF, dblHighTableF, dblLoadF_WL, dblLoadF_WH)

                        dblLoadF_KW = dVolumekW * (dFreq / 60.0) * (dLoadF100 / 100.0) * 1000  '單位轉換

                        ' 還原內差值後,再計算效率
                        dVal(i - 1) = dblLoadF_KW / (dblLoadF_KW + dblLoadF_W) * 100
                    End If
                Next
            End If
        ElseIf iRunType = eRunType.COMMERCIAL Then       '//定速機型
            Dim dblLossArray(4), dblLoadF_W As Double
            ' The voltage is the text before the first "/", so "400/50" gives 400, implicitly
            ' converted to Double. A string without "/" makes Substring throw.
            dblVolt = sVoltFreq.Substring(0, sVoltFreq.IndexOf("/")).Trim()
            ' Only machine types 1 to 3 are searched for fixed-speed runs, so dVal(3) stays -1
            ' here.
            For i = 1 To 3
                If ReadLossFromData(i, eRunType.COMMERCIAL, dVolumekW, _
                   iPoleCnt, dblVolt, dFreq, dblLossArray) = True Then
                    dblLoadF_W = CalcLossW(dblLoadF, dblLossArray, dLoadF100)

                    ' No frequency scaling on this path: output is rated power times load
                    ' fraction, in watts.
                    Dim dblLoadF_KW As Double = dVolumekW * (dLoadF100 / 100.0) * 1000  ' 單位轉換

                    '---由 dblLoadF_kW 計算效率, dblLoadF_W: 單位是瓦特
                    dVal(i - 1) = dblLoadF_KW / (dblLoadF_KW + dblLoadF_W) * 100
                End If
            Next
        End If

        Return dVal
    End Function

    ''' <summary>
    ''' Linear interpolation of y at x between (x1, y1) and (x2, y2); an x outside that range
    ''' extrapolates along the same line. Equal x1 and x2 return y2, which avoids dividing by zero.
    ''' </summary>
    Public Shared Function Lerp(ByVal x As Double, ByVal x1 As Double, ByVal x2 As Double, ByVal y1 As Double, ByVal y2 As Double) As Double
        Dim y As Double
        If x1 = x2 Then Return y2
        y = y1 + ((y2 - y1) / (x2 - x1)) * (x - x1)
        Return y
    End Function

    ''' <summary>
    ''' Scans the loss file from its start on every call, one 31-byte record per step. It returns
    ''' True with dLoss filled (dLoss needs at least five elements) only for the first record that
    ''' matches all six keys and has Enable equal to 1. A first match with any other Enable ends the
    ''' search with False, as does finding no match.
    ''' </summary>
    Private Function ReadLossFromData(ByVal iMachineType As Integer, ByVal iRunType As Integer, ByVal dVolume As Double, _
                              ByVal iPole As Integer, ByVal dVolt As Double, ByVal dFreq As Double, ByRef dLoss As Double()) As Boolean

        Dim bGetMainLoss As Boolean
        Dim Mainfstream As IO.FileStream
        Dim MotorPara As CMotorParameter
        Dim iStart, iMethod As Integer

        iMethod = 1
        bGetMainLoss = False
        Mainfstream = New IO.FileStream("MaskedFile.bin", IO.FileMode.Open, IO.FileAccess.Read)
        MotorPara = New CMotorParameter
        Try
            ' iMethod cycles 1, 2, 3, 1, ... once per record, so each record's conversion depends
            ' on its position. Records must therefore be read in order from offset 0, with the
            ' counter advanced for every record, matching or not.
            For iStart = 0 To CInt(Mainfstream.Length) - 1 Step 31
                MotorPara.ReadData(Mainfstream)
                MotorPara.ConvertData(iMethod)        '// decode data
                iMethod = iMethod + 1
                If iMethod >= 4 Then iMethod = 1

                ' Capacity is stored times 100 as a Short, so 7.5 kW matches a stored 750. CShort
                ' rounds rather than truncates.
                Dim shtVol As Short = CShort(dVolume * 100)
                If iMachineType = MotorPara.MachineType AndAlso iRunType = MotorPara.RunType AndAlso _
                   shtVol = MotorPara.Volume AndAlso CShort(iPole) = MotorPara.Pole AndAlso _
                   CShort(dVolt) = MotorPara.Volt AndAlso CShort(dFreq) = MotorPara.Freq Then
                    If MotorPara.Enable = 1 Then
                        bGetMainLoss = True
                        dLoss(0) = MotorPara.Loss(0)
                        dLoss(1) = MotorPara.Loss(1)
                        dLoss(2) = MotorPara.Loss(2)
                        dLoss(3) = MotorPara.Loss(3)
                        dLoss(4) = MotorPara.Loss(4)
                        Exit For
                    Else
                        bGetMainLoss = False
                        Exit For
                    End If
                End If
            Next
        Finally
            ' Closing in Finally releases the file even if reading or converting throws; each call
            ' opens a new stream.
            Mainfstream.Close()
        End Try

        ReadLossFromData = bGetMainLoss

    End Function

    '      For Input Data: X, Y: (WHERE Y=F(X))
    '       x = LoadFactor(%) ~ y = Loss(W)
    '      For X, Y mapping  Quadratic Equation: Output:   Loss=> Loss = f(LoadFactor)
    Public Function CalcLossW(ByVal X As Double(), ByVal Y As Double(), ByVal dLoadFactor100 As Double) As Double
        ' Fits Y = a·X² + b·X + c by least squares over all points and evaluates the fit at
        ' dLoadFactor100. The sums collected below form a 3×3 system, which is solved by Cramer's
        ' rule.
        Dim dblA, dblB, dblC As Double
        Dim dblF2, dblF3, dblF4, dblF5, dblF6, dblF7, dblF8, dblF As Double
        Dim dblXTemp, dblYTemp As Double
        Dim i, k As Integer
        Dim dblTemp As Double


        dblA = 0.0
        dblB = 0.0
        dblC = 0.0
        k = X.Length
        dblF2 = 0.0
        dblF3 = 0.0
        dblF5 = 0.0
        dblF6 = 0.0
        dblF8 = 0.0
        dblF7 = 0.0
        dblF4 = 0.0
        For i = 0 To X.Length - 1
            dblXTemp = X(i)
            dblYTemp = Y(i)

            ' dblF2 = Σx, dblF3 = Σx², dblF5 = Σx³, dblF6 = Σx⁴, dblF8 = Σy, dblF7 = Σxy, dblF4 =
            ' Σx²y. Y must be at least as long as X.
            dblF2 += dblXTemp
            dblF3 += dblXTemp * dblXTemp
            dblF5 += dblXTemp * dblXTemp * dblXTemp
            dblF6 += dblXTemp * dblXTemp * dblXTemp * dblXTemp
            dblF8 += dblYTemp
            dblF7 += (dblXTemp * dblYTemp)
            dblF4 += (dblXTemp * dblXTemp * dblYTemp)
        Next

        ' Determinant of the system. With fewer than three distinct X values it is zero, and the
        ' Double divisions then give NaN or infinity instead of throwing.
        dblTemp = (2.0 * dblF2 * dblF3 * dblF5) + (k * dblF3 * dblF6) - (dblF2 * dblF2 * dblF6) - (k * dblF5 * dblF5) - (dblF3 * dblF3 * dblF3)

        dblA = ((k * dblF3 * dblF4) - (dblF2 * dblF2 * dblF4) + (dblF2 * dblF3 * dblF7) - (k * dblF5 * dblF7) + (dblF2 * dblF5 * dblF8) - (dblF3 * dblF3 * dblF8)) / dblTemp
        dblB = ((dblF2 * dblF3 * dblF4) - (k * dblF5 * dblF4) + (k * dblF6 * dblF7) - (dblF3 * dblF3 * dblF7) + (dblF3 * dblF5 * dblF8) - (dblF2 * dblF6 * dblF8)) / dblTemp
        dblC = ((-1.0 * dblF3 * dblF3 * dblF4) + (dblF2 * dblF5 * dblF4) - (dblF2 * dblF6 * dblF7) + (dblF3 * dblF5 * dblF7) - (dblF5 * dblF5 * dblF8) + (dblF3 * dblF6 * dblF8)) / dblTemp

        '---計算內部值
        dblF = dblA * dLoadFactor100 * dLoadFactor100 + dblB * dLoadFactor100 + dblC

        ' Exactly quadratic data is reproduced. For X = 25..125 with Y equal to X, the fit gives a
        ' = 0, b = 1, c = 0, so a load of 80 returns 80.
        Return dblF
    End Function

End Class
