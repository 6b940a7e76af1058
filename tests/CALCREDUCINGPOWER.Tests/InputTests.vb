''' <summary>
''' Drives FormMain's input table and text boxes through the Ui helpers and checks how entries are
''' switched, normalised, rejected and confirmed. Each test opens the main window and closes it in
''' Finally, so the close question is still answered and the form disposed when an assertion fails.
''' Answering and EditCell return message box texts in the order shown, so an empty list means no
''' warning appeared.
''' </summary>
Public Class InputTests

    Private Shared Function VoltFreq(ByVal form As FormMain, ByVal row As Integer) As Object
        Return form.dgvInput.Rows(row).Cells("ColumnVoltFreq").Value
    End Function

    <Fact>
    Public Sub RunModeSwitchesEditableColumnsAndVoltageFrequency()
        Dim form As FormMain = OpenMain()
        Try
            form.dgvInput.Rows(0).Cells("ColumnOutputkW").Value = "7.5"
            ' Inverter mode puts 200 / 60 in all five rows, makes frequency and MM-EFS editable
            ' and locks voltage/frequency.
            form.radioInverter.PerformClick()
            Assert.All(Enumerable.Range(0, 5), Sub(i) Assert.Equal("200 / 60", VoltFreq(form, i)))
            Assert.False(form.ColumnFreq.ReadOnly)
            Assert.False(form.ColumnMMEFS.ReadOnly)
            Assert.True(form.ColumnVoltFreq.ReadOnly)

            ' Back in commercial mode the row with an output keeps 200 / 60, while row 1, which
            ' has none, is set to an empty string.
            form.radioCommercial.PerformClick()
            Assert.Equal("200 / 60", VoltFreq(form, 0))
            Assert.Equal("", VoltFreq(form, 1))
            Assert.True(form.ColumnFreq.ReadOnly)
            Assert.True(form.ColumnMMEFS.ReadOnly)
        Finally
            CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub TableEntryIsNormalised()
        Dim form As FormMain = OpenMain()
        Try
            ' 1234 typed as an SF-JR price is shown as \1,234, with a thousands separator and no
            ' warning.
            Assert.Empty(EditCell(form, 0, "ColumnSFJR", "1234"))
            Assert.Equal("\1,234", form.dgvInput.Rows(0).Cells("ColumnSFJR").Value)
            ' Full-width characters are accepted: －８０ becomes the number 80.0, without the sign.
            Assert.Empty(EditCell(form, 0, "ColumnLoadFactor", "－８０"))
            Assert.Equal(80.0, form.dgvInput.Rows(0).Cells("ColumnLoadFactor").Value)
        Finally
            CloseMain(form)
        End Try
    End Sub

    <Theory>
    <InlineData("ColumnFreq", "61", "3～60の間で入力してください。")>
    <InlineData("ColumnLoadFactor", "20", "25～125の間で入力してください。")>
    <InlineData("ColumnHourPerDay", "25", "0～24の間で入力してください。")>
    <InlineData("ColumnDayPerYear", "367", "0～366の間で入力してください。")>
    <InlineData("ColumnUnitCnt", "abc", "数値を入力してください。")>
    Public Sub BadTableValueIsClearedWithAWarning(ByVal column As String, ByVal text As String, ByVal message As String)
        Dim form As FormMain = OpenMain()
        Try
            ' Inverter mode makes the frequency column editable, so its 3 to 60 range check can
            ' run.
            form.radioInverter.PerformClick()
            ' Each out-of-range or non-numeric value gives exactly one warning and leaves the cell
            ' as an empty string.
            Assert.Equal({message}, EditCell(form, 0, column, text))
            Assert.Equal("", form.dgvInput.Rows(0).Cells(column).Value)
        Finally
            CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub RateBoxIsNormalisedOrClearedOnLeave()
        Dim form As FormMain = OpenMain()
        Try
            form.txtPowerChargeRate.Focus()
            form.txtPowerChargeRate.Text = "－１６"
            ' Moving focus to the other rate box triggers the check; －１６ becomes 16 with no
            ' message.
            Assert.Empty(Answering(Sub() form.txtCO2Rate.Focus()))
            Assert.Equal("16", form.txtPowerChargeRate.Text)

            form.txtCO2Rate.Text = "abc"
            ' Non-numeric text warns once when the box is left and empties it.
            Assert.Equal({"数値を入力してください。"}, Answering(Sub() form.txtPowerChargeRate.Focus()))
            Assert.Equal("", form.txtCO2Rate.Text)
        Finally
            CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub PreparedByIsHeldToTwoLines()
        Dim form As FormMain = OpenMain()
        Try
            ' Three typed lines are held to two: the third is joined to the second with a space.
            TypePreparedBy(form, "A", "B", "C")
            Assert.Equal("A" & Environment.NewLine & "B C", form.txtPreparedBy.Text)
        Finally
            CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub CloseIsCancelledUnlessAnsweredYes()
        Dim form As FormMain = OpenMain()
        Try
            ' Answering No to the closing question keeps the form shown and undisposed.
            Assert.Equal({"終了してもよろしいですか？"}, Answering(Sub() form.btnClose.PerformClick(), DialogResult.No))
            Assert.True(form.Visible)
            Assert.False(form.IsDisposed)
        Finally
            CloseMain(form)
        End Try
    End Sub

End Class
