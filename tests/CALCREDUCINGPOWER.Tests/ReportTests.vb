Imports OfficeOpenXml

Public Class ReportTests

    ''' <summary>
    ''' Only a random name in the temp folder is made here, so a test can check later that nothing
    ''' was written to it.
    ''' </summary>
    Private Shared Function TempXlsx() As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".xlsx")
    End Function

    ''' <summary>Fills a row: combo cells are chosen, the others typed.</summary>
    Private Shared Sub FillRow(ByVal form As FormMain, ByVal row As Integer, ByVal kW As String, ByVal voltFreq As String,
                               ByVal ParamArray typed() As String)
        ' Output, pole count and voltage/frequency are set directly as combo values; a Nothing
        ' voltFreq leaves that cell as the run mode filled it.
        form.dgvInput.Rows(row).Cells("ColumnOutputkW").Value = kW
        form.dgvInput.Rows(row).Cells("ColumnPoleCnt").Value = "4"
        If voltFreq IsNot Nothing Then form.dgvInput.Rows(row).Cells("ColumnVoltFreq").Value = voltFreq
        ' typed holds column and text pairs, and each goes through a real edit that must raise no
        ' warning.
        For i As Integer = 0 To typed.Length - 1 Step 2
            Assert.Empty(EditCell(form, row, typed(i), typed(i + 1)))
        Next
    End Sub

    ''' <summary>The saved report's cells, by the program's zero-based (row, column).</summary>
    Private Shared Function SavedCells(ByVal path As String) As Func(Of Integer, Integer, Object)
        Using book As New ExcelPackage(New IO.FileInfo(path))
            ' A1:V60 spans 60 rows and 22 columns, enough for every cell the tests read, up to row
            ' 38 and column 20.
            Dim values As Object(,) = CType(book.Workbook.Worksheets("省エネ計算シート").Cells("A1:V60").Value, Object(,))
            Return Function(r, c) values(r, c)
        End Using
    End Function

    Private Shared Function Output(ByVal form As FormMain, ByVal path As String) As List(Of String)
        ' Message boxes are answered OK, and path is typed into the save dialog.
        Return Answering(Sub() form.btnOutputCalc.PerformClick(), saveAs:=path)
    End Function

    <Fact>
    Public Sub CommercialReportHoldsInputsResultsAndTotals()
        ' Commercial records at 200 / 60 give SF-JR, SF-HR and SF-PR losses of 1000, 800 and 700
        ' W.
        LossTable.Use(Record(1, 1, 200, 60, 1000), Record(2, 1, 200, 60, 800), Record(3, 1, 200, 60, 700))
        Dim form As FormMain = OpenMain()
        Dim path As String = TempXlsx()
        Try
            FillRow(form, 0, "7.5", "200 / 60", "ColumnLoadFactor", "80", "ColumnUnitCnt", "2", "ColumnHourPerDay", "24",
                    "ColumnDayPerYear", "300", "ColumnSFJR", "100000", "ColumnSFHR", "120000", "ColumnSFPR", "130000")
            ' Row 2 gets no prices, and the second message ends by naming that row and the three
            ' models.
            FillRow(form, 1, "0.75", "200 / 60", "ColumnLoadFactor", "80", "ColumnUnitCnt", "1", "ColumnHourPerDay", "8",
                    "ColumnDayPerYear", "200")
            TypePreparedBy(form, "Line1", "Line2", "Line3")

            Dim texts As List(Of String) = Output(form, path)

            Assert.Equal(2, texts.Count)
            Assert.Equal("出力が完了しました。", texts(0))
            Assert.EndsWith(vbCrLf & vbCrLf & "2行目：SF-JR、SF-HR、SF-PR", texts(1))
            Dim cell As Func(Of Integer, Integer, Object) = SavedCells(path)
            Assert.Equal("商用運転", cell(3, 13))
            Assert.Equal("Line1", cell(2, 19))
            Assert.Equal("Line2 Line3", cell(3, 19))
            Assert.Equal("7.5", cell(9, 1))
            Assert.Equal("200 / 60", cell(9, 3))
            ' In commercial mode the frequency column and column 13 both show -.
            Assert.Equal("-", cell(9, 5))
            Assert.Equal("\100,000", cell(9, 10))
            Assert.Equal("-", cell(9, 13))
            ' 7.5 kW x 80 % x 2 units; the total adds row 2's 0.75 x 80 % x 1.
            Assert.Equal(12.0, CDbl(cell(20, 1)), 6)
            ' Total output is 12 + 0.75 x 0.8 x 1 = 12.6 kW.
            Assert.Equal(12.6, CDbl(cell(25, 1)), 6)
            ' Each motor gives 6000 W against its loss: 1000, 800 and 700 W.
            Assert.Equal(6000 / 7000 * 100, CDbl(cell(20, 2)), 6)
            Assert.Equal(6000 / 6800 * 100, CDbl(cell(20, 7)), 6)
            Assert.Equal(6000 / 6700 * 100, CDbl(cell(20, 12)), 6)
            ' Input 14.0 kW for SF-JR over 7200 h, at 16 yen and 0.555 kg per kWh.
            Dim energy As Double = CDbl(cell(20, 4))
            ' 6000 W over 6000/7000 gives 7000 W per unit, x 2 units = 14 kW, and x 24 h x 300
            ' days = 7200 h gives 100800 kWh; the range allows for rounding.
            Assert.InRange(energy, 100800, 100801)
            ' Charge is rounded up to whole yen; CO2 is rounded up in kg, then shown in tonnes.
            Assert.Equal(Math.Ceiling(energy * 16), CDbl(cell(20, 5)))
            Assert.Equal(Math.Ceiling(energy * 0.555) / 1000, CDbl(cell(20, 6)), 6)
            ' The SF-JR energy total equals row 1's alone, although the output total includes row
            ' 2.
            Assert.Equal(energy, CDbl(cell(25, 4)))
            ' SF-JR to SF-HR: energy and charge saved, price difference for 2 units, payback.
            Assert.Equal(energy - CDbl(cell(20, 9)), CDbl(cell(33, 2)))
            Dim saving As Double = CDbl(cell(20, 5)) - CDbl(cell(20, 10))
            Assert.Equal(saving, CDbl(cell(33, 3)))
            ' (120000 - 100000) x 2 units = 40000 yen.
            Assert.Equal(40000.0, CDbl(cell(33, 5)))
            ' Payback is the price difference over the yearly charge saving, and sheet row 38
            ' repeats it as the total.
            Assert.Equal(40000 / saving, CDbl(cell(33, 6)), 9)
            Assert.Equal(40000 / saving, CDbl(cell(38, 6)), 9)
            Assert.Equal("○", cell(33, 1))
        Finally
            CloseMain(form)
            IO.File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub InverterReportInterpolatesBetweenTableFrequenciesWithMmEfs()
        ' Inverter records exist only at 20 and 50 Hz, so 35 Hz lies halfway and every loss is
        ' interpolated.
        LossTable.Use(Record(1, 2, 200, 20, 400), Record(2, 2, 200, 20, 300), Record(3, 2, 200, 20, 250), Record(4, 2, 200, 20, 150),
                      Record(1, 2, 200, 50, 700), Record(2, 2, 200, 50, 600), Record(3, 2, 200, 50, 500), Record(4, 2, 200, 50, 300))
        Dim form As FormMain = OpenMain()
        Dim path As String = TempXlsx()
        Try
            ' Checked is set without a click, so no voltage/frequency is passed below and the
            ' sheet still shows the mode's 200 / 60.
            form.radioInverter.Checked = True
            FillRow(form, 0, "7.5", Nothing, "ColumnFreq", "35", "ColumnLoadFactor", "80", "ColumnUnitCnt", "1", "ColumnHourPerDay", "10",
                    "ColumnDayPerYear", "100", "ColumnSFJR", "100000", "ColumnMMEFS", "150000")

            ' Only the completion message appears here, although no SF-HR or SF-PR price was
            ' typed.
            Assert.Equal({"出力が完了しました。"}, Output(form, path))
            Dim cell As Func(Of Integer, Integer, Object) = SavedCells(path)
            Assert.Equal("インバータ運転", cell(3, 13))
            Assert.Equal("200 / 60", cell(9, 3))
            Assert.Equal(35.0, CDbl(cell(9, 5)))
            ' 7.5 kW x 35/60 x 80 % = 3500 W; losses halfway between 20 and 50 Hz.
            Assert.Equal(3.5, CDbl(cell(20, 1)), 6)
            ' SF-JR loss halfway between 400 and 700 W is 550 W, giving 3500 / 4050.
            Assert.Equal(3500 / 4050 * 100, CDbl(cell(20, 2)), 6)
            ' MM-EFS loss halfway between 150 and 300 W is 225 W, giving 3500 / 3725.
            Assert.Equal(3500 / 3725 * 100, CDbl(cell(20, 17)), 6)
            Assert.Equal(CDbl(cell(20, 4)) - CDbl(cell(20, 19)), CDbl(cell(33, 17)))
            ' 150000 - 100000 for the one unit.
            Assert.Equal(50000.0, CDbl(cell(33, 20)))
        Finally
            CloseMain(form)
            IO.File.Delete(path)
        End Try
    End Sub

    <Theory>
    <InlineData("charge", "電気料金係数を入力してください。")>
    <InlineData("co2", "CO2係数を入力してください。")>
    <InlineData("partial", "1行目の必須項目をすべて入力してください。")>
    <InlineData("55kW6", "出力55kW・極数6のデータは存在しません。1行目の出力または極数を別の値にしてください。")>
    <InlineData("empty", "表には1行以上入力してください。")>
    Public Sub InputCheckStopsWithItsMessageAndWritesNothing(ByVal problem As String, ByVal message As String)
        Dim form As FormMain = OpenMain()
        Dim path As String = TempXlsx()
        Try
            ' Every case but empty fills row 0 completely, then spoils one input.
            If problem <> "empty" Then
                FillRow(form, 0, "7.5", "200 / 60", "ColumnLoadFactor", "80", "ColumnUnitCnt", "1", "ColumnHourPerDay", "8", "ColumnDayPerYear", "200")
            End If
            Select Case problem
                ' A charge rate of only a space counts as not entered.
                Case "charge" : form.txtPowerChargeRate.Text = " "
                Case "co2" : form.txtCO2Rate.Text = ""
                Case "partial" : form.dgvInput.Rows(0).Cells("ColumnUnitCnt").Value = ""
                ' No record exists for 55 kW with 6 poles, and the message names the row to
                ' change.
                Case "55kW6"
                    form.dgvInput.Rows(0).Cells("ColumnOutputkW").Value = "55"
                    form.dgvInput.Rows(0).Cells("ColumnPoleCnt").Value = "6"
            End Select

            Assert.Equal({message}, Output(form, path))
            ' A failed check ends the output without writing the file.
            Assert.False(IO.File.Exists(path))
        Finally
            CloseMain(form)
        End Try
    End Sub

End Class
