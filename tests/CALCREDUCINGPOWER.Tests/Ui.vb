''' <summary>
''' Drives the program's windows the way a user does: answers its message boxes and save dialog,
''' and edits its table cells.
''' </summary>
Friend Module Ui

    ''' <summary>
    ''' Runs an action while a timer answers every message box with the given answer and types
    ''' saveAs into any save dialog. Returns the texts of the message boxes in the order shown.
    ''' </summary>
    Function Answering(ByVal action As Action, Optional ByVal answer As DialogResult = DialogResult.OK,
                       Optional ByVal saveAs As String = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If Not f.Visible OrElse answered.Contains(f) Then Continue For
                        Select Case f.GetType().Name
                            Case "MessageBoxForm"
                                answered.Add(f)
                                texts.Add(CStr(Field(f, "msgbox_text")))
                                f.DialogResult = answer
                            Case "DialogForm"
                                answered.Add(f)
                                Dim dialog As Object = Field(f, "owner")
                                CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = saveAs
                                CType(Field(dialog, "openSaveButton"), Button).PerformClick()
                        End Select
                    Next
                End Sub
            t.Start()
            action()
        End Using
        Return texts
    End Function

    ''' <summary>Opens the main window as the program does and lets it finish loading.</summary>
    Function OpenMain() As FormMain
        Dim form As FormMain = Nothing
        Dim texts As List(Of String) = Answering(Sub()
                                                     form = New FormMain()
                                                     form.Show()
                                                     Application.DoEvents()
                                                 End Sub)
        Assert.Empty(texts)
        Return form
    End Function

    ''' <summary>Closes a window, answering Yes to its question.</summary>
    Sub CloseMain(ByVal form As FormMain)
        Answering(Sub() form.Close(), DialogResult.Yes)
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Types text into a table cell and ends the edit; returns the texts of any message boxes.
    ''' </summary>
    Function EditCell(ByVal form As FormMain, ByVal row As Integer, ByVal column As String, ByVal text As String) As List(Of String)
        Return Answering(Sub()
                             form.dgvInput.CurrentCell = form.dgvInput.Rows(row).Cells(column)
                             form.dgvInput.BeginEdit(False)
                             form.dgvInput.EditingControl.Text = text
                             form.dgvInput.EndEdit()
                             form.dgvInput.CurrentCell = Nothing
                         End Sub)
    End Function

    ''' <summary>
    ''' Types lines into the prepared-by box with the break that Enter inserts (Environment.NewLine).
    ''' </summary>
    Sub TypePreparedBy(ByVal form As FormMain, ByVal ParamArray lines() As String)
        ' Entering selects the placeholder, so the first key replaces it.
        form.txtPreparedBy.Focus()
        form.txtPreparedBy.SelectedText = lines(0)
        For Each line As String In lines.Skip(1)
            form.txtPreparedBy.AppendText(Environment.NewLine)
            form.txtPreparedBy.AppendText(line)
        Next
    End Sub

    Private Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = target.GetType()
        Do
            Dim fi As Reflection.FieldInfo = t.GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If fi IsNot Nothing Then Return fi.GetValue(target)
            t = t.BaseType
        Loop
    End Function

End Module
