''' <summary>
''' Checks a CMotorParameter coding round trip for each of methods 1, 2 and 3. A record coded by
''' ConvertData must write as exactly 31 bytes. Read back and put through ConvertData with the same
''' method again, it must give the original fields and first five losses.
''' </summary>
Public Class CMotorParameterTests

    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    Public Sub CodedRecordIs31BytesAndDecodesBackByTheSameMethod(ByVal method As Integer)
        ' The temporary file holds one record, and Finally deletes it even when an assertion
        ' fails.
        Dim path As String = IO.Path.GetTempFileName()
        Try
            Dim make As Func(Of CMotorParameter) = Function()
                                                       Dim r As CMotorParameter = Record(3, 1, 400, 50, 0)
                                                       r.Volume = 1850
                                                       r.Loss = {100, 200, 300, 400, 500, 0}
                                                       Return r
                                                   End Function
            ' One factory gives two equal records, so the uncoded one can be compared with the
            ' decoded read.
            Dim plain As CMotorParameter = make()
            Dim coded As CMotorParameter = make()
            coded.ConvertData(method)
            ' Volume 1850 has to change under coding, which shows ConvertData altered the record.
            Assert.NotEqual(plain.Volume, coded.Volume)
            Using fs As New IO.FileStream(path, IO.FileMode.Create)
                coded.WriteData(fs)
                Assert.Equal(31L, fs.Length)
            End Using

            Dim read As New CMotorParameter()
            Using fs As New IO.FileStream(path, IO.FileMode.Open)
                read.ReadData(fs)
            End Using
            read.ConvertData(method)
            Assert.Equal({plain.MachineType, plain.RunType, plain.Enable}, {read.MachineType, read.RunType, read.Enable})
            Assert.Equal({plain.Volume, plain.Pole, plain.Volt, plain.Freq}, {read.Volume, read.Pole, read.Volt, read.Freq})
            ' Only the first five losses are compared; the sixth element is left out of the check.
            Assert.Equal(plain.Loss.Take(5), read.Loss.Take(5))
        Finally
            IO.File.Delete(path)
        End Try
    End Sub

End Class
