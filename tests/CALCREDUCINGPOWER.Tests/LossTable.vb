''' <summary>
''' Writes a small MaskedFile.bin of given records, each coded by its position as the program reads
''' it, into a new folder and makes that the working folder, where CCalcEff looks for the table.
''' </summary>
Friend Module LossTable

    ''' <summary>A 7.5 kW 4-pole record whose five losses are all lossW.</summary>
    Function Record(ByVal machineType As Byte, ByVal runType As Byte, ByVal volt As Short, ByVal freq As Short,
                    ByVal lossW As Integer, Optional ByVal enable As Byte = 1) As CMotorParameter
        Dim r As New CMotorParameter With {.MachineType = machineType, .RunType = runType, .Volume = 750, .Pole = 4,
                                           .Volt = volt, .Freq = freq, .Enable = enable}
        For i As Integer = 0 To 4
            r.Loss(i) = lossW
        Next
        Return r
    End Function

    Sub Use(ParamArray records() As CMotorParameter)
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(dir)
        Using fs As New IO.FileStream(IO.Path.Combine(dir, "MaskedFile.bin"), IO.FileMode.Create)
            For i As Integer = 0 To records.Length - 1
                records(i).ConvertData(i Mod 3 + 1)
                records(i).WriteData(fs)
            Next
        End Using
        Environment.CurrentDirectory = dir
    End Sub

End Module
