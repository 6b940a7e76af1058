<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A fresh window numbers its five rows 1 to 5, offers 7.5 kW, 4 poles and 200 / 60, and starts in
''' commercial mode.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensReadyForInput()
        Dim form As FormMain = OpenMain()
        Try
            Assert.Equal({1, 2, 3, 4, 5}, form.dgvInput.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CInt(r.Cells("ColumnNo").Value)))
            Assert.Contains("7.5", form.ColumnOutputkW.Items.Cast(Of String)())
            Assert.Contains("4", form.ColumnPoleCnt.Items.Cast(Of String)())
            Assert.Contains("200 / 60", form.ColumnVoltFreq.Items.Cast(Of String)())
            ' Only the date part is compared, so the time the form opened does not matter.
            Assert.Equal(Date.Today, form.dtpDate.Value.Date)
            Assert.True(form.radioCommercial.Checked)
        Finally
            CloseMain(form)
        End Try
    End Sub

End Class
