' Drives a single Windows Forms screen that collects up to m_iInputRowCount rows of motor data in
' dgvInput, plus header fields, and writes an energy-saving comparison workbook from them. Edits
' are normalized as they end, in dgvInput_CellEndEdit and txtDouble_Leave, so the export can
' convert cell text with CDbl. btnOutputCalc_Click first calls IsAppropriateInput, which fills one
' flag per grid row. It then loads the CalcSheet.xlsx template beside the executable and asks
' CCalcEff for four efficiencies per flagged row. CalcMotorDetail turns each efficiency into input
' kW, kWh, charge and CO2, and the export accumulates totals and pairwise differences in the
' sheet. The commercial/inverter radio buttons decide which columns are editable and which
' formulas apply, and two fields carry the prepared-by text box's state between its event
' handlers.
Option Explicit On  '変数型指定を強制する
''' <summary>
''' モータ省エネ計算フォームのクラス
''' </summary>
Public Class FormMain

#Region "メンバ変数"
    ''' <summary>メッセージダイアログのタイトル</summary>
    Private m_strMsgTitle As String = "モータ省エネ計算システム"
    ''' <summary>入力テーブルの行の高さ</summary>
    Private m_iDgvInputRowHeight As Integer = 18
    ''' <summary>入力テーブルの行数</summary>
    Private m_iInputRowCount As Integer = 5
    ''' <summary>担当者テキストボックスのTextChangedでの編集を示すフラグ（常に選択表示になってしまう問題の対処）</summary>
    Private m_bPreByTextChanged As Boolean = False
    ''' <summary>担当者テキストボックスのEnterイベントがマウスクリックによるものかを示すフラグ</summary>
    Private m_bEnterByMouse As Boolean = False
#End Region

#Region "列挙体"
    ''' <summary>運転種目列挙体</summary>
    Private Enum eRunType
        ''' <summary>商用運転</summary>
        COMMERCIAL = 1
        ''' <summary>インバータ運転</summary>
        INVERTER = 2
    End Enum

#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Builds the grid rows and the drop-down lists before the form is shown. m_iInputRowCount sets
    ''' how many rows exist here, and IsAppropriateInput, radioCommercial_CheckedChanged and
    ''' btnOutputCalc_Click all index rows 0 to m_iInputRowCount - 1, so the row count must stay
    ''' consistent across them. Any exception during setup is shown in a message box and the form
    ''' still opens.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Try
            '入力テーブルの行を追加
            For i As Integer = 0 To m_iInputRowCount - 1
                dgvInput.Rows.Add()
                ' ColumnNo gets the one-based row number, so index 0 shows 1; the error messages
                ' elsewhere build the same number as iState + 1.
                dgvInput.Rows(i).Cells("ColumnNo").Value = i + 1
                ' Row height uses the same constant that dgvInput_Paint uses for its group caption
                ' boxes (m_iDgvInputRowHeight - 1), so both change together.
                dgvInput.Rows(i).Height = m_iDgvInputRowHeight
            Next
            '入力テーブルの選択状態を解除
            dgvInput.CurrentCell = Nothing
            '日付を現在の日付に設定
            dtpDate.Value = DateTime.Now
            '出力[kW]のコンボボックスに項目を追加
            With ColumnOutputkW.Items
                ' The leading empty item lets a user blank the cell again. IsAppropriateInput and
                ' radioCommercial_CheckedChanged compare cell values with Nothing, and in Visual
                ' Basic Nothing compares equal to an empty string, so a blank pick counts as not
                ' entered.
                .Add("")
                ' Items are stored as strings, and btnOutputCalc_Click converts the chosen one to
                ' Double implicitly, so every item here must parse as a number.
                .Add("0.75")
                .Add("1.5")
                .Add("2.2")
                .Add("3.7")
                .Add("5.5")
                .Add("7.5")
                .Add("11")
                .Add("15")
                .Add("18.5")
                .Add("22")
                .Add("30")
                .Add("37")
                .Add("45")
                .Add("55")
            End With
            '極数のコンボボックスに項目を追加
            With ColumnPoleCnt.Items
                ' IsAppropriateInput rejects the exact strings "6" from this list together with
                ' "55" from the output list, so renaming either item changes that check.
                .Add("")
                .Add("2")
                .Add("4")
                .Add("6")
            End With
            '電圧(V)/周波数(Hz)のコンボボックスに項目を追加
            With ColumnVoltFreq.Items
                ' Each item has the form voltage / frequency. In commercial mode
                ' btnOutputCalc_Click takes the text after the slash as the frequency, so new
                ' items must keep the slash. In inverter mode the code writes the fixed item "200
                ' / 60" into every row instead.
                .Add("")
                .Add("200 / 50")
                .Add("200 / 60")
                .Add("220 / 60")
                .Add("230 / 60")
                .Add("400 / 50")
                .Add("400 / 60")
                .Add("440 / 60")
                .Add("460 / 60")
            End With
            'モータのラベルの親を効率区分のピクチャーボックスにして背景を透過に設定
            lblSFJR.Parent = pbSFJR
            ' Changing Parent keeps the old Location numbers, which were relative to the previous
            ' parent, so the picture box's own position is subtracted. This assumes the label and
            ' picture box shared that parent. Example: a label at (120, 40) over a picture box at
            ' (100, 30) ends at (20, 10) inside it and stays in the same place on screen.
            lblSFJR.Location = New Point(lblSFJR.Left - pbSFJR.Left, lblSFJR.Top - pbSFJR.Top)
            ' In Windows Forms a transparent BackColor paints the parent's background behind the
            ' control. After the reparenting above, the picture box image therefore shows around
            ' the label text rather than the form background.
            lblSFJR.BackColor = Color.Transparent
            lblSFJR2.Parent = pbSFJR
            lblSFJR2.Location = New Point(lblSFJR2.Left - pbSFJR.Left, lblSFJR2.Top - pbSFJR.Top)
            lblSFJR2.BackColor = Color.Transparent
            lblSFHR.Parent = pbSFHR
            lblSFHR.Location = New Point(lblSFHR.Left - pbSFHR.Left, lblSFHR.Top - pbSFHR.Top)
            lblSFHR.BackColor = Color.Transparent
            lblSFHR2.Parent = pbSFHR
            lblSFHR2.Location = New Point(lblSFHR2.Left - pbSFHR.Left, lblSFHR2.Top - pbSFHR.Top)
            lblSFHR2.BackColor = Color.Transparent
            lblSFPR.Parent = pbSFPR
            lblSFPR.Location = New Point(lblSFPR.Left - pbSFPR.Left, lblSFPR.Top - pbSFPR.Top)
            lblSFPR.BackColor = Color.Transparent
            lblSFPR2.Parent = pbSFPR
            lblSFPR2.Location = New Point(lblSFPR2.Left - pbSFPR.Left, lblSFPR2.Top - pbSFPR.Top)
            lblSFPR2.BackColor = Color.Transparent
            lblMMEFS.Parent = pbMMEFS
            lblMMEFS.Location = New Point(lblMMEFS.Left - pbMMEFS.Left, lblMMEFS.Top - pbMMEFS.Top)
            lblMMEFS.BackColor = Color.Transparent
            lblMMEFS2.Parent = pbMMEFS
            lblMMEFS2.Location = New Point(lblMMEFS2.Left - pbMMEFS.Left, lblMMEFS2.Top - pbMMEFS.Top)
            lblMMEFS2.BackColor = Color.Transparent
        Catch ex As Exception
            MessageBox.Show(ex.Message, m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "イベント"

#Region "フォーム"

    ''' <summary>
    ''' フォームをロードしたときの処理
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">発生したイベントデータ</param>
    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs once after construction in a fixed order: double buffering is enabled, two handlers
        ' are hooked, and only then is commercial mode selected, so the mode switch happens with
        ' its handler attached.
        Try
            'ダブルバッファを有効にする
            Dim t As Type = GetType(DataGridView)
            ' DoubleBuffered is a protected member of Control, hence the lookup with NonPublic
            ' through reflection. It reduces flicker when dgvInput_Paint draws over the headers on
            ' every repaint. If the lookup returned Nothing, the SetValue call would throw and the
            ' Catch below would show the message.
            Dim pi As System.Reflection.PropertyInfo = t.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
            pi.SetValue(dgvInput, True, Nothing)
            'イベント追加
            AddHandler txtPreparedBy.TextChanged, AddressOf txtPreparedBy_TextChanged
            ' The handler is attached before the Checked assignment below so that assignment
            ' configures the columns through radioCommercial_CheckedChanged. If radioCommercial is
            ' already checked at this point, the assignment changes nothing and raises no event.
            AddHandler radioCommercial.CheckedChanged, AddressOf radioCommercial_CheckedChanged
            '運転対象に「商用運転」を選択
            radioCommercial.Checked = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' 入力テーブルを描画するときの処理（列見出しの上にグループ見出しを描画する）
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">発生したイベントデータ</param>
    Private Sub dgvInput_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgvInput.Paint
        ' Draws three group captions across the top of the column-header area each time the grid
        ' paints. Each box's X is 2 plus the widths of every column to its left, and its width is
        ' the sum of its member columns minus 1, so the boxes follow any change in those column
        ' widths.
        Dim fntMark As Font
        Dim brsBack As SolidBrush
        Dim penLine As Pen
        Dim rect As Rectangle
        Try
            penLine = New Pen(dgvInput.GridColor)
            ' A separate, slightly larger font is used only for the red asterisk. The captions use
            ' the grid's header font and colour so they match the column headers.
            fntMark = New Font("Meiryo UI", 9.5!)
            brsBack = New SolidBrush(dgvInput.BackColor)

            'モータ
            rect.Height = m_iDgvInputRowHeight - 1
            ' Example: with ColumnNo 30 px wide and the three motor columns at 60, 40 and 80 px,
            ' this box starts at X = 32 and is 179 px wide, spanning the output, pole and
            ' voltage/frequency headers.
            rect.Width = dgvInput.Columns("ColumnOutputkW").Width + dgvInput.Columns("ColumnPoleCnt").Width + dgvInput.Columns("ColumnVoltFreq").Width - 1
            rect.X = dgvInput.Columns("ColumnNo").Width + 2
            rect.Y = 2
            ' The outline is drawn and then the inside is filled with the grid background,
            ' covering whatever the header cells painted in the caption area before the caption
            ' text goes on top.
            e.Graphics.DrawRectangle(penLine, rect)
            e.Graphics.FillRectangle(brsBack, rect)
            ' Trace of Y: the box sits at 2, the caption text is drawn at 4, and the asterisk
            ' below is drawn at 1.
            rect.Y += 2
            TextRenderer.DrawText(e.Graphics, "モータ", dgvInput.ColumnHeadersDefaultCellStyle.Font, rect, dgvInput.ColumnHeadersDefaultCellStyle.ForeColor)
            ' These offsets place the red asterisk just after the "モータ" text and slightly raised.
            ' The offset below does the same for the wider "運転条件" text.
            rect.X += 22
            rect.Y -= 3
            TextRenderer.DrawText(e.Graphics, "＊", fntMark, rect, Color.Red)

            '運転条件
            rect.Height = m_iDgvInputRowHeight - 1
            ' This box covers the five operating-condition columns. Its X repeats the first box's
            ' sum without the -1, so the two boxes meet. Using the example widths above, the first
            ' box covers 32 to 211 and this one starts at 30 + 2 + 60 + 40 + 80 = 212.
            rect.Width = dgvInput.Columns("ColumnFreq").Width + dgvInput.Columns("ColumnLoadFactor").Width + dgvInput.Columns("ColumnUnitCnt").Width + dgvInput.Columns("ColumnHourPerDay").Width + dgvInput.Columns("ColumnDayPerYear").Width - 1
            rect.X = dgvInput.Columns("ColumnNo").Width + 2 + dgvInput.Columns("ColumnOutputkW").Width + dgvInput.Columns("ColumnPoleCnt").Width + dgvInput.Columns("ColumnVoltFreq").Width
            rect.Y = 2
            e.Graphics.DrawRectangle(penLine, rect)
            e.Graphics.FillRectangle(brsBack, rect)
            rect.Y += 2
            TextRenderer.DrawText(e.Graphics, "運転条件", dgvInput.ColumnHeadersDefaultCellStyle.Font, rect, dgvInput.ColumnHeadersDefaultCellStyle.ForeColor)
            rect.X += 32
            rect.Y -= 3
            TextRenderer.DrawText(e.Graphics, "＊", fntMark, rect, Color.Red)

            '1台当たりのモータ価格
            rect.Height = m_iDgvInputRowHeight - 1
            ' The price group gets no asterisk, matching the export: unit prices are optional, and
            ' btnOutputCalc_Click fills the price and payback columns only when both prices of a
            ' pair are present.
            rect.Width = dgvInput.Columns("ColumnSFJR").Width + dgvInput.Columns("ColumnSFHR").Width + dgvInput.Columns("ColumnSFPR").Width + dgvInput.Columns("ColumnMMEFS").Width - 1
            rect.X = dgvInput.Columns("ColumnNo").Width + 2 + dgvInput.Columns("ColumnOutputkW").Width + dgvInput.Columns("ColumnPoleCnt").Width + dgvInput.Columns("ColumnVoltFreq").Width + dgvInput.Columns("ColumnFreq").Width + dgvInput.Columns("ColumnLoadFactor").Width + dgvInput.Columns("ColumnUnitCnt").Width + dgvInput.Columns("ColumnHourPerDay").Width + dgvInput.Columns("ColumnDayPerYear").Width
            rect.Y = 2
            e.Graphics.DrawRectangle(penLine, rect)
            e.Graphics.FillRectangle(brsBack, rect)
            rect.Y += 2
            TextRenderer.DrawText(e.Graphics, "（１台当たりのモータ価格）", dgvInput.ColumnHeadersDefaultCellStyle.Font, rect, dgvInput.ColumnHeadersDefaultCellStyle.ForeColor)
        Catch ex As Exception
            MessageBox.Show(ex.Message, m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' If creating an earlier object threw, the later variables are still Nothing, and
            ' these checks skip them.
            If Not penLine Is Nothing Then penLine.Dispose()
            If Not fntMark Is Nothing Then fntMark.Dispose()
            If Not brsBack Is Nothing Then brsBack.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' フォームが閉じる時に、確認メッセージを出す
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">発生したイベントデータ</param>
    Private Sub FormMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Every close path, including btnClose_Click and the window's close box, passes through
        ' this confirmation. Any answer other than Yes sets e.Cancel and keeps the form open. The
        ' handler does not look at e.CloseReason, so shutdown requests from Windows also show the
        ' dialog.
        Try
            'メッセージを表示する
            If Windows.Forms.MessageBox.Show("終了してもよろしいですか？", m_strMsgTitle, MessageBoxButtons.YesNo) <>
                Windows.Forms.DialogResult.Yes Then
                'フォームの終了処理を中止する
                e.Cancel = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "ボタン/テキストボックス"
    ''' <summary>
    ''' 「終了」ボタンを押したときの処理
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">発生したイベントデータ</param>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Close raises FormClosing, so the confirmation in FormMain_FormClosing decides
            ' whether the form really closes.
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Excel レポート出力処理
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">発生したイベントデータ</param>
    Private Sub btnOutputCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutputCalc.Click
        ' Validates the input, then writes the report. IsAppropriateInput must run first because
        ' it is the only code that fills bListInputCheck, and the row loop below skips every row
        ' whose flag is False. Rows with missing efficiency data are still written with their
        ' inputs; their names are collected in strError and shown after the file is saved, so a
        ' partial report is still produced.
        Try
            Dim strError As String = ""
            ' The list must already hold m_iInputRowCount entries, because IsAppropriateInput
            ' assigns into it by row index rather than adding to it.
            Dim bListInputCheck As New List(Of Boolean)
            For i As Integer = 0 To m_iInputRowCount - 1
                bListInputCheck.Add(False)
            Next

            'チェックNGの場合エラーメッセージ表示して処理を中断
            If Not Me.IsAppropriateInput(strError, bListInputCheck) Then
                ' Validation stops at the first problem found, so one message is shown per click
                ' and no file is written.
                MessageBox.Show(strError, m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            '保存先選択ダイアログを作成するインスタンスを生成
            Dim sfd As New SaveFileDialog()
            sfd.Title = "保存先選択"
            sfd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            sfd.FileName = "省エネ計算シート.xlsx" 'デフォルトのファイル名
            sfd.Filter = "Excel(*.xlsx)|*.xlsx" 'ファイル拡張子

            ' Cancelling the save dialog ends the click with no file and no message.
            If sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' strError is reused. Validation left it empty, and from here on it collects the
                ' per-row messages for missing efficiency data.
                strError = ""
                ' The Using block disposes the workbook after Save, and also when an exception
                ' leaves the block for the outer Catch.
                Using xlBook As New C1.C1Excel.C1XLBook
                    'テンプレート読込
                    xlBook.Load(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\CalcSheet.xlsx")
                    Dim xlSheet As C1.C1Excel.XLSheet = xlBook.Sheets("省エネ計算シート")

                    '出力シート項目設定
                    xlSheet(0, 0).Value = txtClient.Text
                    ' The date is written as the picker's display text, not as a date value.
                    xlSheet(0, 19).Value = dtpDate.Text
                    xlSheet(3, 2).Value = txtFactory.Text
                    xlSheet(3, 8).Value = txtEquipment.Text
                    ' The mode is written as text only. Every later branch in this method reads
                    ' the radio buttons directly.
                    If radioCommercial.Checked Then
                        xlSheet(3, 13).Value = "商用運転"
                    Else
                        xlSheet(3, 13).Value = "インバータ運転"
                    End If
                    xlSheet(57, 21).Value = lblVer.Text
                    '担当者が編集されている場合のみ出力する
                    If m_bPreByTextChanged Then
                        ' Only the first line break (Environment.NewLine, which Enter inserts) splits
                        ' the text. Example: "A" & NewLine & "B C" puts "A" in row 2 and "B C" in row 3.
                        ' txtPreparedBy_TextChanged has already joined any further lines into the
                        ' second line.
                        Dim i As Integer = txtPreparedBy.Text.IndexOf(Environment.NewLine)
                        If i = -1 Then
                            ' Without a line break the whole text goes to row 2, and row 3 keeps
                            ' whatever the template holds.
                            xlSheet(2, 19).Value = txtPreparedBy.Text
                        Else
                            ' 2行以上入力された場合は2行目以降を連結
                            xlSheet(2, 19).Value = txtPreparedBy.Text.Substring(0, i)
                            xlSheet(3, 19).Value = txtPreparedBy.Text.Substring(i + Environment.NewLine.Length, txtPreparedBy.Text.Length - i - Environment.NewLine.Length)
                        End If
                    End If
                    ' IsAppropriateInput only checks that the rate boxes are not blank. This
                    ' conversion relies on txtDouble_Leave having cleared non-numeric text when
                    ' focus left the box. If it still fails, the exception goes to the outer Catch
                    ' and no file is saved.
                    Dim dChargeRate As Double = CDbl(txtPowerChargeRate.Text) '電気料金係数
                    ' The box text, not the converted number, goes to the sheet, so the cell shows
                    ' the value as normalized by txtDouble_Leave.
                    xlSheet(9, 18).Value = txtPowerChargeRate.Text
                    Dim dCo2Rate As Double = CDbl(txtCO2Rate.Text) 'CO2係数
                    xlSheet(12, 18).Value = txtCO2Rate.Text
                    'セル指定
                    For iState As Integer = 0 To m_iInputRowCount - 1
                        '行の必須項目を満たさなければ計算せず次の行へ
                        If bListInputCheck(iState) = False Then
                            Continue For
                        End If
                        ' Variables with an initializer start every row at 0, False or True. The
                        ' four bCalc flags start True and become False only when CCalcEff reports
                        ' -1 for that motor type. The four bOK flags start False and become True
                        ' only when a unit price was entered.
                        Dim dInputSFJR As Double = 0
                        Dim dInputSFHR As Double = 0
                        Dim dInputSFPR As Double = 0
                        Dim dInputMMEFS As Double = 0
                        Dim bSFJROK As Boolean = False
                        Dim bSFHROK As Boolean = False
                        Dim bSFPROK As Boolean = False
                        Dim bMMEFSOK As Boolean = False
                        ' dInputkW holds the load-adjusted output of the whole row. It is passed
                        ' to CalcMotorDetail as that method's output figure, and its own dInputkW
                        ' result goes into the dOutput variables below.
                        Dim dInputkW As Double
                        Dim dEffSFJR As Double = 0
                        Dim dEffSFHR As Double = 0
                        Dim dEffSFPR As Double = 0
                        Dim dEffMMEFS As Double = 0
                        Dim bCalcSFJR As Boolean = True
                        Dim bCalcSFHR As Boolean = True
                        Dim bCalcSFPR As Boolean = True
                        Dim bCalcMMEFS As Boolean = True

                        Dim dInputSFJRCost As Double
                        Dim dInputSFHRCost As Double
                        Dim dInputSFPRCost As Double
                        Dim dInputMMEFSCost As Double

                        ' These receive CalcMotorDetail's input-kW result, and the dInput...Cost
                        ' variables above receive its yearly kWh result.
                        Dim dOutputSFJR As Double
                        Dim dOutputSFHR As Double
                        Dim dOutputSFPR As Double
                        Dim dOutputMMEFS As Double

                        ' The dOutput...Cost variables receive the yearly charge and the
                        ' dOutput...Co2 variables the CO2 figure, both from CalcMotorDetail.
                        Dim dOutputSFJRCost As Double
                        Dim dOutputSFHRCost As Double
                        Dim dOutputSFPRCost As Double
                        Dim dOutputMMEFSCost As Double

                        Dim dOutputSFJRCo2 As Double
                        Dim dOutputSFHRCo2 As Double
                        Dim dOutputSFPRCo2 As Double
                        Dim dOutputMMEFSCo2 As Double

                        ' The combo box cell holds text such as "18.5", which converts to Double
                        ' implicitly because only Option Explicit is set. The pole count below
                        ' converts the same way.
                        Dim dOutputSumkW As Double = dgvInput.Rows(iState).Cells("ColumnOutputkW").Value()
                        ' The raw cell value is written rather than the converted Double, so the
                        ' sheet shows the drop-down text.
                        xlSheet(iState + 9, 1).Value = dgvInput.Rows(iState).Cells("ColumnOutputkW").Value

                        Dim iPoleCnt As Integer = dgvInput.Rows(iState).Cells("ColumnPoleCnt").Value()
                        xlSheet(iState + 9, 2).Value = dgvInput.Rows(iState).Cells("ColumnPoleCnt").Value

                        '電圧(V)/周波数(Hz)
                        Dim strVoltFreq As String
                        If radioCommercial.Checked Then
                            ' In commercial mode the chosen item is written here and parsed for
                            ' its frequency further down. In inverter mode the fixed "200 / 60"
                            ' matches what radioCommercial_CheckedChanged put into every grid row.
                            strVoltFreq = dgvInput.Rows(iState).Cells("ColumnVoltFreq").Value()
                            xlSheet(iState + 9, 3).Value = dgvInput.Rows(iState).Cells("ColumnVoltFreq").Value
                        Else
                            strVoltFreq = "200 / 60"
                            xlSheet(iState + 9, 3).Value = "200 / 60"
                        End If

                        Dim dFreq As Double
                        If radioInverter.Checked Then
                            ' dFreq is read from the grid only in inverter mode. In commercial
                            ' mode it is set later, from strVoltFreq, just before the efficiency
                            ' lookup; the output calculation in between does not use it in that
                            ' mode.
                            dFreq = CDbl(dgvInput.Rows(iState).Cells("ColumnFreq").Value())
                            xlSheet(iState + 9, 5).Value = dgvInput.Rows(iState).Cells("ColumnFreq").Value
                        Else
                            ' "-" marks a column that does not apply to the current mode, and it
                            ' is centered so it stands apart from the numbers.
                            xlSheet(iState + 9, 5).Value = "-"
                            xlSheet(iState + 9, 5).Style.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Center
                        End If
                        Dim dLoadFactor As Double
                        ' dgvInput_CellEndEdit has already stored these cells as Double values
                        ' inside their allowed ranges, so CDbl here converts numbers, not free
                        ' text.
                        dLoadFactor = CDbl(dgvInput.Rows(iState).Cells("ColumnLoadFactor").Value())
                        xlSheet(iState + 9, 6).Value = dgvInput.Rows(iState).Cells("ColumnLoadFactor").Value
                        Dim dUnitCnt As Double
                        dUnitCnt = CDbl(dgvInput.Rows(iState).Cells("ColumnUnitCnt").Value())
                        xlSheet(iState + 9, 7).Value = dgvInput.Rows(iState).Cells("ColumnUnitCnt").Value
                        Dim dHourPerDay As Double
                        dHourPerDay = CDbl(dgvInput.Rows(iState).Cells("ColumnHourPerDay").Value())
                        xlSheet(iState + 9, 8).Value = dgvInput.Rows(iState).Cells("ColumnHourPerDay").Value
                        Dim dDayPerYear As Double
                        dDayPerYear = CDbl(dgvInput.Rows(iState).Cells("ColumnDayPerYear").Value())
                        xlSheet(iState + 9, 9).Value = dgvInput.Rows(iState).Cells("ColumnDayPerYear").Value

                        '1台あたりのモータ価格
                        If Not dgvInput.Rows(iState).Cells("ColumnSFJR") Is DBNull.Value _
                           AndAlso Not dgvInput.Rows(iState).Cells("ColumnSFJR").Value = Nothing Then
                            ' Unit prices are optional. The flag records whether one was entered,
                            ' and the price and payback columns need both prices of a pair. The
                            ' cell holds the text produced by dgvInput_CellEndEdit, whose leading
                            ' "\" is dropped before the conversion.
                            bSFJROK = True
                            ' Example: a cell holding "\1,234" becomes "1,234" after TrimStart,
                            ' and CDbl gives 1234.
                            dInputSFJR = CDbl(CStr(dgvInput.Rows(iState).Cells("ColumnSFJR").Value).TrimStart("\"c))
                            xlSheet(iState + 9, 10).Value = dgvInput.Rows(iState).Cells("ColumnSFJR").Value
                        End If
                        If Not dgvInput.Rows(iState).Cells("ColumnSFHR") Is DBNull.Value _
                           AndAlso Not dgvInput.Rows(iState).Cells("ColumnSFHR").Value = Nothing Then
                            bSFHROK = True
                            dInputSFHR = CDbl(CStr(dgvInput.Rows(iState).Cells("ColumnSFHR").Value).TrimStart("\"c))
                            xlSheet(iState + 9, 11).Value = dgvInput.Rows(iState).Cells("ColumnSFHR").Value
                        End If
                        If Not dgvInput.Rows(iState).Cells("ColumnSFPR") Is DBNull.Value _
                           AndAlso Not dgvInput.Rows(iState).Cells("ColumnSFPR").Value = Nothing Then
                            bSFPROK = True
                            dInputSFPR = CDbl(CStr(dgvInput.Rows(iState).Cells("ColumnSFPR").Value).TrimStart("\"c))
                            xlSheet(iState + 9, 12).Value = dgvInput.Rows(iState).Cells("ColumnSFPR").Value
                        End If
                        '運転種目がインバータ運転の場合、MM-EFSを出力
                        If radioInverter.Checked Then
                            If Not dgvInput.Rows(iState).Cells("ColumnMMEFS") Is DBNull.Value _
                               AndAlso Not dgvInput.Rows(iState).Cells("ColumnMMEFS").Value = Nothing Then
                                bMMEFSOK = True
                                dInputMMEFS = CDbl(CStr(dgvInput.Rows(iState).Cells("ColumnMMEFS").Value).TrimStart("\"c))
                                xlSheet(iState + 9, 13).Value = dgvInput.Rows(iState).Cells("ColumnMMEFS").Value
                            End If
                        Else
                            xlSheet(iState + 9, 13).Value = "-"
                            xlSheet(iState + 9, 13).Style.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Center
                        End If

                        '改善対象
                        xlSheet(iState + 33, 1).Value = "○"

                        '------------------------------------------
                        '　出力計
                        '------------------------------------------
                        If radioInverter.Checked Then
                            'インバータ単位
                            dInputkW = dOutputSumkW * (dFreq / 60) * (dLoadFactor / 100) * dUnitCnt
                        Else
                            '商用単位
                            dInputkW = dOutputSumkW * (dLoadFactor / 100) * dUnitCnt
                        End If
                        ' Example: 7.5 kW at 45 Hz, 80 % load and 2 units gives 7.5 × 0.75 × 0.8 ×
                        ' 2 = 9 kW in inverter mode. The same row in commercial mode gives 7.5 ×
                        ' 0.8 × 2 = 12 kW.
                        xlSheet(iState + 20, 1).Value = dInputkW
                        '出力[kw]合計
                        If xlSheet(m_iInputRowCount + 20, 1).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 1).Value = ""
                        ' A total cell can be empty in the template when the first row reaches it.
                        ' Nothing becomes an empty string, and a blank becomes 0, so the += below
                        ' adds numbers. Once a number is stored, both checks leave it alone. Every
                        ' total in this method follows the same three steps.
                        If xlSheet(m_iInputRowCount + 20, 1).Value.ToString.Trim = "" Then
                            xlSheet(m_iInputRowCount + 20, 1).Value = 0
                        End If
                        ' += on Value works through late binding, because the cell value is typed
                        ' Object and Option Strict is off.
                        xlSheet(m_iInputRowCount + 20, 1).Value += dInputkW

                        '--------------------------------
                        '　効率単位ループ
                        '--------------------------------
                        Dim objCalcEff As New CCalcEff
                        ' ExtractDataAndCalcEff fills this array. The code reads four slots from
                        ' it and treats -1 in a slot as no efficiency for that motor type.
                        Dim dListEffs As Double()

                        If radioCommercial.Checked Then
                            ' The frequency is the text after the slash, trimmed. Example: "400 /
                            ' 50" has its slash at index 4, so the substring from index 5 with
                            ' length 8 - 5 is " 50", which trims to 50.
                            dFreq = CDbl((strVoltFreq.Substring(strVoltFreq.IndexOf("/") + 1, (strVoltFreq.Length - (strVoltFreq.IndexOf("/") + 1)))).Trim)
                        End If

                        ' The enum member is passed to the lookup as a plain Integer, 1 for
                        ' commercial and 2 for inverter.
                        Dim iRunType As Integer
                        If radioInverter.Checked Then
                            'インバータ
                            iRunType = eRunType.INVERTER
                        Else
                            '商用
                            iRunType = eRunType.COMMERCIAL
                        End If

                        'データ抽出/効率計算
                        dListEffs = objCalcEff.ExtractDataAndCalcEff(iRunType, dOutputSumkW, iPoleCnt, strVoltFreq, dFreq, dLoadFactor)
                        '配列の添字[0]～[3]に順番に[SF-JR]、[SF-HR]、[SF-PR]、[MM-EFS]効率の値が設定されている
                        If dListEffs(0) = -1 Then
                            ' A -1 skips every calculation and comparison for that motor type in
                            ' this row. Through the completeness check further down, it also adds
                            ' the row to strError.
                            bCalcSFJR = False
                        Else
                            dEffSFJR = dListEffs(0)
                        End If
                        If dListEffs(1) = -1 Then
                            bCalcSFHR = False
                        Else
                            dEffSFHR = dListEffs(1)
                        End If
                        If dListEffs(2) = -1 Then
                            bCalcSFPR = False
                        Else
                            dEffSFPR = dListEffs(2)
                        End If
                        If dListEffs(3) = -1 Then
                            bCalcMMEFS = False
                        Else
                            dEffMMEFS = dListEffs(3)
                        End If

                        If bCalcSFJR Then
                            ' Example of CalcMotorDetail: 3.7 kW at 90 % efficiency gives 3.7 /
                            ' 0.9 = 4.111 kW input. Over 24 h × 365 days that is 36013.3 kWh,
                            ' rounded up to 36014. A charge rate of 20 gives 720280. A CO2 rate of
                            ' 0.5 gives 18007, divided by 1000 to 18.007.
                            CalcMotorDetail(dInputkW, dEffSFJR, dHourPerDay, dDayPerYear, dChargeRate, dCo2Rate, dOutputSFJR, dInputSFJRCost, dOutputSFJRCost, dOutputSFJRCo2)
                            ' Results for row 20 + index are efficiency, input kW, kWh, charge and
                            ' CO2, in columns 2 to 6 for SF-JR, 7 to 11 for SF-HR, 12 to 16 for
                            ' SF-PR and 17 to 21 for MM-EFS.
                            xlSheet(iState + 20, 2).Value = dEffSFJR
                            xlSheet(iState + 20, 3).Value = dOutputSFJR
                            '入力値[kw]合計
                            If xlSheet(m_iInputRowCount + 20, 3).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 3).Value = ""
                            If xlSheet(m_iInputRowCount + 20, 3).Value.ToString.Trim = "" Then
                                xlSheet(m_iInputRowCount + 20, 3).Value = 0
                            End If
                            xlSheet(m_iInputRowCount + 20, 3).Value += dOutputSFJR

                            xlSheet(iState + 20, 4).Value = dInputSFJRCost
                            '電力量合計
                            If xlSheet(m_iInputRowCount + 20, 4).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 4).Value = ""
                            If xlSheet(m_iInputRowCount + 20, 4).Value.ToString.Trim = "" Then
                                xlSheet(m_iInputRowCount + 20, 4).Value = 0
                            End If
                            xlSheet(m_iInputRowCount + 20, 4).Value += dInputSFJRCost

                            xlSheet(iState + 20, 5).Value = dOutputSFJRCost
                            '金額合計
                            If xlSheet(m_iInputRowCount + 20, 5).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 5).Value = ""
                            If xlSheet(m_iInputRowCount + 20, 5).Value.ToString.Trim = "" Then
                                xlSheet(m_iInputRowCount + 20, 5).Value = 0
                            End If
                            xlSheet(m_iInputRowCount + 20, 5).Value += dOutputSFJRCost

                            xlSheet(iState + 20, 6).Value = dOutputSFJRCo2
                            'CO2排出量合計
                            If xlSheet(m_iInputRowCount + 20, 6).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 6).Value = ""
                            If xlSheet(m_iInputRowCount + 20, 6).Value.ToString.Trim = "" Then
                                xlSheet(m_iInputRowCount + 20, 6).Value = 0
                            End If
                            xlSheet(m_iInputRowCount + 20, 6).Value += dOutputSFJRCo2
                        End If

                        If bCalcSFHR Then
                            CalcMotorDetail(dInputkW, dEffSFHR, dHourPerDay, dDayPerYear, dChargeRate, dCo2Rate, dOutputSFHR, dInputSFHRCost, dOutputSFHRCost, dOutputSFHRCo2)
                            xlSheet(iState + 20, 7).Value = dEffSFHR
                            xlSheet(iState + 20, 8).Value = dOutputSFHR
                            '入力値[kw]合計
                            If xlSheet(m_iInputRowCount + 20, 8).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 8).Value = ""
                            If xlSheet(m_iInputRowCount + 20, 8).Value.ToString.Trim = "" Then
                                xlSheet(m_iInputRowCount + 20, 8).Value = 0
                            End If
                            xlSheet(m_iInputRowCount + 20, 8).Value += dOutputSFHR

                            xlSheet(iState + 20, 9).Value = dInputSFHRCost
                            '電力量合計
                            If xlSheet(m_iInputRowCount + 20, 9).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 9).Value = ""
                            If xlSheet(m_iInputRowCount + 20, 9).Value.ToString.Trim = "" Then
                                xlSheet(m_iInputRowCount + 20, 9).Value = 0
                            End If
                            xlSheet(m_iInputRowCount + 20, 9).Value += dInputSFHRCost

                            xlSheet(iState + 20, 10).Value = dOutputSFHRCost
                            '金額合計
                            If xlSheet(m_iInputRowCount + 20, 10).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 10).Value = ""
                            If xlSheet(m_iInputRowCount + 20, 10).Value.ToString.Trim = "" Then
                                xlSheet(m_iInputRowCount + 20, 10).Value = 0
                            End If
                            xlSheet(m_iInputRowCount + 20, 10).Value += dOutputSFHRCost

                            xlSheet(iState + 20, 11).Value = dOutputSFHRCo2
                            'CO2排出量合計
                            If xlSheet(m_iInputRowCount + 20, 11).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 11).Value = ""
                            If xlSheet(m_iInputRowCount + 20, 11).Value.ToString.Trim = "" Then
                                xlSheet(m_iInputRowCount + 20, 11).Value = 0
                            End If
                            xlSheet(m_iInputRowCount + 20, 11).Value += dOutputSFHRCo2
                        End If

                        If bCalcSFPR Then
                            CalcMotorDetail(dInputkW, dEffSFPR, dHourPerDay, dDayPerYear, dChargeRate, dCo2Rate, dOutputSFPR, dInputSFPRCost, dOutputSFPRCost, dOutputSFPRCo2)
                            xlSheet(iState + 20, 12).Value = dEffSFPR
                            xlSheet(iState + 20, 13).Value = dOutputSFPR
                            '入力値[kw]合計
                            If xlSheet(m_iInputRowCount + 20, 13).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 13).Value = ""
                            If xlSheet(m_iInputRowCount + 20, 13).Value.ToString.Trim = "" Then
                                xlSheet(m_iInputRowCount + 20, 13).Value = 0
                            End If
                            xlSheet(m_iInputRowCount + 20, 13).Value += dOutputSFPR

                            xlSheet(iState + 20, 14).Value = dInputSFPRCost
                            '電力量合計
                            If xlSheet(m_iInputRowCount + 20, 14).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 14).Value = ""
                            If xlSheet(m_iInputRowCount + 20, 14).Value.ToString.Trim = "" Then
                                xlSheet(m_iInputRowCount + 20, 14).Value = 0
                            End If
                            xlSheet(m_iInputRowCount + 20, 14).Value += dInputSFPRCost

                            xlSheet(iState + 20, 15).Value = dOutputSFPRCost
                            '金額合計
                            If xlSheet(m_iInputRowCount + 20, 15).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 15).Value = ""
                            If xlSheet(m_iInputRowCount + 20, 15).Value.ToString.Trim = "" Then
                                xlSheet(m_iInputRowCount + 20, 15).Value = 0
                            End If
                            xlSheet(m_iInputRowCount + 20, 15).Value += dOutputSFPRCost

                            xlSheet(iState + 20, 16).Value = dOutputSFPRCo2
                            'CO2排出量合計
                            If xlSheet(m_iInputRowCount + 20, 16).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 16).Value = ""
                            If xlSheet(m_iInputRowCount + 20, 16).Value.ToString.Trim = "" Then
                                xlSheet(m_iInputRowCount + 20, 16).Value = 0
                            End If
                            xlSheet(m_iInputRowCount + 20, 16).Value += dOutputSFPRCo2
                        End If

                        ' MM-EFS results are written only in inverter mode, whatever the lookup
                        ' returned in slot 3 in commercial mode.
                        If radioInverter.Checked Then
                            If bCalcMMEFS Then
                                CalcMotorDetail(dInputkW, dEffMMEFS, dHourPerDay, dDayPerYear, dChargeRate, dCo2Rate, dOutputMMEFS, dInputMMEFSCost, dOutputMMEFSCost, dOutputMMEFSCo2)
                                xlSheet(iState + 20, 17).Value = dEffMMEFS
                                xlSheet(iState + 20, 18).Value = dOutputMMEFS
                                '入力値[kw]合計
                                If xlSheet(m_iInputRowCount + 20, 18).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 18).Value = ""
                                If xlSheet(m_iInputRowCount + 20, 18).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 20, 18).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 20, 18).Value += dOutputMMEFS

                                xlSheet(iState + 20, 19).Value = dInputMMEFSCost
                                '電力量合計
                                If xlSheet(m_iInputRowCount + 20, 19).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 19).Value = ""
                                If xlSheet(m_iInputRowCount + 20, 19).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 20, 19).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 20, 19).Value += dInputMMEFSCost

                                xlSheet(iState + 20, 20).Value = dOutputMMEFSCost
                                '金額合計
                                If xlSheet(m_iInputRowCount + 20, 20).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 20).Value = ""
                                If xlSheet(m_iInputRowCount + 20, 20).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 20, 20).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 20, 20).Value += dOutputMMEFSCost

                                xlSheet(iState + 20, 21).Value = dOutputMMEFSCo2
                                'CO2排出量合計
                                If xlSheet(m_iInputRowCount + 20, 21).Value Is Nothing Then xlSheet(m_iInputRowCount + 20, 21).Value = ""
                                If xlSheet(m_iInputRowCount + 20, 21).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 20, 21).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 20, 21).Value += dOutputMMEFSCo2
                            End If
                        End If

                        '##混合メーカ前提（差額を求める）
                        If bCalcSFHR Then
                            ' Each pair below writes kWh, charge and CO2 differences (first type
                            ' minus second type), then, when both unit prices exist, the extra
                            ' purchase cost and the payback years. Row 33 + index holds
                            ' SF-JR/SF-HR in columns 2 to 6, SF-HR/SF-PR in 7 to 11, SF-JR/SF-PR
                            ' in 12 to 16 and SF-JR/MM-EFS in 17 to 21.
                            If bCalcSFJR Then
                                xlSheet(iState + 33, 2).Value = dInputSFJRCost - dInputSFHRCost
                                If xlSheet(m_iInputRowCount + 33, 2).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 2).Value = ""
                                If xlSheet(m_iInputRowCount + 33, 2).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 33, 2).Value = 0
                                End If
                                ' The total adds the value just written to the row cell, so each
                                ' total equals the sum of the differences actually written.
                                xlSheet(m_iInputRowCount + 33, 2).Value += xlSheet(iState + 33, 2).Value

                                xlSheet(iState + 33, 3).Value = dOutputSFJRCost - dOutputSFHRCost
                                If xlSheet(m_iInputRowCount + 33, 3).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 3).Value = ""
                                If xlSheet(m_iInputRowCount + 33, 3).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 33, 3).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 33, 3).Value += xlSheet(iState + 33, 3).Value

                                xlSheet(iState + 33, 4).Value = dOutputSFJRCo2 - dOutputSFHRCo2
                                If xlSheet(m_iInputRowCount + 33, 4).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 4).Value = ""
                                If xlSheet(m_iInputRowCount + 33, 4).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 33, 4).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 33, 4).Value += xlSheet(iState + 33, 4).Value

                                If bSFJROK And bSFHROK Then
                                    '改善提案モータ価格
                                    xlSheet(iState + 33, 5).Value = (dInputSFHR - dInputSFJR) * dUnitCnt
                                    If xlSheet(m_iInputRowCount + 33, 5).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 5).Value = ""
                                    If xlSheet(m_iInputRowCount + 33, 5).Value.ToString.Trim = "" Then
                                        xlSheet(m_iInputRowCount + 33, 5).Value = 0
                                    End If
                                    xlSheet(m_iInputRowCount + 33, 5).Value += xlSheet(iState + 33, 5).Value

                                    ' Payback years are the extra purchase cost divided by the
                                    ' yearly charge saving; for example 40,000 / 8,000 gives 5.
                                    ' Equal charges would give a zero divisor, so "INF" is written
                                    ' instead. The payback cells are not totalled here; the totals
                                    ' row gets its own quotient after the loop.
                                    If (dOutputSFJRCost - dOutputSFHRCost = 0) Then
                                        xlSheet(iState + 33, 6).Value = "INF"
                                    Else
                                        xlSheet(iState + 33, 6).Value = ((dInputSFHR - dInputSFJR) * dUnitCnt) / (dOutputSFJRCost - dOutputSFHRCost)
                                    End If

                                End If
                            End If
                        End If

                        If bCalcSFPR Then
                            If bCalcSFHR Then
                                ' SF-HR against SF-PR follows the same pattern, using columns 7 to
                                ' 11 of row 33 + index and the matching total cells.
                                xlSheet(iState + 33, 7).Value = dInputSFHRCost - dInputSFPRCost

                                If xlSheet(m_iInputRowCount + 33, 7).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 7).Value = ""
                                If xlSheet(m_iInputRowCount + 33, 7).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 33, 7).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 33, 7).Value += xlSheet(iState + 33, 7).Value

                                xlSheet(iState + 33, 8).Value = dOutputSFHRCost - dOutputSFPRCost
                                If xlSheet(m_iInputRowCount + 33, 8).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 8).Value = ""
                                If xlSheet(m_iInputRowCount + 33, 8).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 33, 8).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 33, 8).Value += xlSheet(iState + 33, 8).Value

                                xlSheet(iState + 33, 9).Value = dOutputSFHRCo2 - dOutputSFPRCo2
                                If xlSheet(m_iInputRowCount + 33, 9).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 9).Value = ""
                                If xlSheet(m_iInputRowCount + 33, 9).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 33, 9).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 33, 9).Value += xlSheet(iState + 33, 9).Value

                                If bSFHROK And bSFPROK Then
                                    '改善提案モータ価格
                                    xlSheet(iState + 33, 10).Value = (dInputSFPR - dInputSFHR) * dUnitCnt
                                    If xlSheet(m_iInputRowCount + 33, 10).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 10).Value = ""
                                    If xlSheet(m_iInputRowCount + 33, 10).Value.ToString.Trim = "" Then
                                        xlSheet(m_iInputRowCount + 33, 10).Value = 0
                                    End If
                                    xlSheet(m_iInputRowCount + 33, 10).Value += xlSheet(iState + 33, 10).Value

                                    If dOutputSFHRCost - dOutputSFPRCost = 0 Then
                                        xlSheet(iState + 33, 11).Value = "INF"
                                    Else
                                        xlSheet(iState + 33, 11).Value = ((dInputSFPR - dInputSFHR) * dUnitCnt) / (dOutputSFHRCost - dOutputSFPRCost)
                                    End If
                                End If
                            End If

                            ' SF-JR against SF-PR is nested only under bCalcSFPR, so it is written
                            ' even when SF-HR has no efficiency.
                            If bCalcSFJR Then
                                xlSheet(iState + 33, 12).Value = dInputSFJRCost - dInputSFPRCost
                                If xlSheet(m_iInputRowCount + 33, 12).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 12).Value = ""
                                If xlSheet(m_iInputRowCount + 33, 12).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 33, 12).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 33, 12).Value += xlSheet(iState + 33, 12).Value

                                xlSheet(iState + 33, 13).Value = dOutputSFJRCost - dOutputSFPRCost
                                If xlSheet(m_iInputRowCount + 33, 13).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 13).Value = ""
                                If xlSheet(m_iInputRowCount + 33, 13).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 33, 13).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 33, 13).Value += xlSheet(iState + 33, 13).Value

                                xlSheet(iState + 33, 14).Value = dOutputSFJRCo2 - dOutputSFPRCo2
                                If xlSheet(m_iInputRowCount + 33, 14).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 14).Value = ""
                                If xlSheet(m_iInputRowCount + 33, 14).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 33, 14).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 33, 14).Value += xlSheet(iState + 33, 14).Value

                                If bSFJROK And bSFPROK Then
                                    '改善提案モータ価格
                                    xlSheet(iState + 33, 15).Value = (dInputSFPR - dInputSFJR) * dUnitCnt
                                    If xlSheet(m_iInputRowCount + 33, 15).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 15).Value = ""
                                    If xlSheet(m_iInputRowCount + 33, 15).Value.ToString.Trim = "" Then
                                        xlSheet(m_iInputRowCount + 33, 15).Value = 0
                                    End If
                                    xlSheet(m_iInputRowCount + 33, 15).Value += xlSheet(iState + 33, 15).Value

                                    If (dOutputSFJRCost - dOutputSFPRCost = 0) Then
                                        xlSheet(iState + 33, 16).Value = "INF"
                                    Else
                                        xlSheet(iState + 33, 16).Value = ((dInputSFPR - dInputSFJR) * dUnitCnt) / (dOutputSFJRCost - dOutputSFPRCost)
                                    End If
                                End If
                            End If
                        End If

                        ' The MM-EFS comparisons depend on bCalcMMEFS and the other type's flag,
                        ' not on the radio buttons.
                        If bCalcMMEFS Then
                            If bCalcSFJR Then
                                xlSheet(iState + 33, 17).Value = dInputSFJRCost - dInputMMEFSCost
                                If xlSheet(m_iInputRowCount + 33, 17).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 17).Value = ""
                                If xlSheet(m_iInputRowCount + 33, 17).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 33, 17).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 33, 17).Value += xlSheet(iState + 33, 17).Value

                                xlSheet(iState + 33, 18).Value = dOutputSFJRCost - dOutputMMEFSCost
                                If xlSheet(m_iInputRowCount + 33, 18).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 18).Value = ""
                                If xlSheet(m_iInputRowCount + 33, 18).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 33, 18).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 33, 18).Value += xlSheet(iState + 33, 18).Value

                                xlSheet(iState + 33, 19).Value = dOutputSFJRCo2 - dOutputMMEFSCo2
                                If xlSheet(m_iInputRowCount + 33, 19).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 19).Value = ""
                                If xlSheet(m_iInputRowCount + 33, 19).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 33, 19).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 33, 19).Value += xlSheet(iState + 33, 19).Value

                                If bSFJROK And bMMEFSOK Then
                                    '改善提案モータ価格
                                    xlSheet(iState + 33, 20).Value = (dInputMMEFS - dInputSFJR) * dUnitCnt
                                    If xlSheet(m_iInputRowCount + 33, 20).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 20).Value = ""
                                    If xlSheet(m_iInputRowCount + 33, 20).Value.ToString.Trim = "" Then
                                        xlSheet(m_iInputRowCount + 33, 20).Value = 0
                                    End If
                                    xlSheet(m_iInputRowCount + 33, 20).Value += xlSheet(iState + 33, 20).Value

                                    If (dOutputSFJRCost - dOutputMMEFSCost = 0) Then
                                        xlSheet(iState + 33, 21).Value = "INF"
                                    Else
                                        xlSheet(iState + 33, 21).Value = ((dInputMMEFS - dInputSFJR) * dUnitCnt) / (dOutputSFJRCost - dOutputMMEFSCost)
                                    End If
                                End If

                            End If
                            If bCalcSFHR Then
                                ' SF-HR and SF-PR compared with MM-EFS go to row 45 + index, in
                                ' columns 2 to 6 and 7 to 11, because row 33 already uses columns
                                ' 2 to 21.
                                xlSheet(iState + 45, 2).Value = dInputSFHRCost - dInputMMEFSCost
                                If xlSheet(m_iInputRowCount + 45, 2).Value Is Nothing Then xlSheet(m_iInputRowCount + 45, 2).Value = ""
                                If xlSheet(m_iInputRowCount + 45, 2).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 45, 2).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 45, 2).Value += xlSheet(iState + 45, 2).Value

                                xlSheet(iState + 45, 3).Value = dOutputSFHRCost - dOutputMMEFSCost
                                If xlSheet(m_iInputRowCount + 45, 3).Value Is Nothing Then xlSheet(m_iInputRowCount + 45, 3).Value = ""
                                If xlSheet(m_iInputRowCount + 45, 3).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 45, 3).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 45, 3).Value += xlSheet(iState + 45, 3).Value

                                xlSheet(iState + 45, 4).Value = dOutputSFHRCo2 - dOutputMMEFSCo2
                                If xlSheet(m_iInputRowCount + 45, 4).Value Is Nothing Then xlSheet(m_iInputRowCount + 45, 4).Value = ""
                                If xlSheet(m_iInputRowCount + 45, 4).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 45, 4).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 45, 4).Value += xlSheet(iState + 45, 4).Value

                                If bSFHROK And bMMEFSOK Then
                                    '改善提案モータ価格
                                    xlSheet(iState + 45, 5).Value = (dInputMMEFS - dInputSFHR) * dUnitCnt
                                    If xlSheet(m_iInputRowCount + 45, 5).Value Is Nothing Then xlSheet(m_iInputRowCount + 45, 5).Value = ""
                                    If xlSheet(m_iInputRowCount + 45, 5).Value.ToString.Trim = "" Then
                                        xlSheet(m_iInputRowCount + 45, 5).Value = 0
                                    End If
                                    xlSheet(m_iInputRowCount + 45, 5).Value += xlSheet(iState + 45, 5).Value

                                    If (dOutputSFHRCost - dOutputMMEFSCost = 0) Then
                                        xlSheet(iState + 45, 6).Value = "INF"
                                    Else
                                        xlSheet(iState + 45, 6).Value = ((dInputMMEFS - dInputSFHR) * dUnitCnt) / (dOutputSFHRCost - dOutputMMEFSCost)
                                    End If
                                End If
                            End If
                            If bCalcSFPR Then
                                xlSheet(iState + 45, 7).Value = dInputSFPRCost - dInputMMEFSCost
                                If xlSheet(m_iInputRowCount + 45, 7).Value Is Nothing Then xlSheet(m_iInputRowCount + 45, 7).Value = ""
                                If xlSheet(m_iInputRowCount + 45, 7).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 45, 7).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 45, 7).Value += xlSheet(iState + 45, 7).Value

                                xlSheet(iState + 45, 8).Value = dOutputSFPRCost - dOutputMMEFSCost
                                If xlSheet(m_iInputRowCount + 45, 8).Value Is Nothing Then xlSheet(m_iInputRowCount + 45, 8).Value = ""
                                If xlSheet(m_iInputRowCount + 45, 8).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 45, 8).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 45, 8).Value += xlSheet(iState + 45, 8).Value

                                xlSheet(iState + 45, 9).Value = dOutputSFPRCo2 - dOutputMMEFSCo2
                                If xlSheet(m_iInputRowCount + 45, 9).Value Is Nothing Then xlSheet(m_iInputRowCount + 45, 9).Value = ""
                                If xlSheet(m_iInputRowCount + 45, 9).Value.ToString.Trim = "" Then
                                    xlSheet(m_iInputRowCount + 45, 9).Value = 0
                                End If
                                xlSheet(m_iInputRowCount + 45, 9).Value += xlSheet(iState + 45, 9).Value

                                If bSFPROK And bMMEFSOK Then
                                    '改善提案モータ価格
                                    xlSheet(iState + 45, 10).Value = (dInputMMEFS - dInputSFPR) * dUnitCnt
                                    If xlSheet(m_iInputRowCount + 45, 10).Value Is Nothing Then xlSheet(m_iInputRowCount + 45, 10).Value = ""
                                    If xlSheet(m_iInputRowCount + 45, 10).Value.ToString.Trim = "" Then
                                        xlSheet(m_iInputRowCount + 45, 10).Value = 0
                                    End If
                                    xlSheet(m_iInputRowCount + 45, 10).Value += xlSheet(iState + 45, 10).Value

                                    If (dOutputSFPRCost - dOutputMMEFSCost = 0) Then
                                        xlSheet(iState + 45, 11).Value = "INF"
                                    Else
                                        xlSheet(iState + 45, 11).Value = ((dInputMMEFS - dInputSFPR) * dUnitCnt) / (dOutputSFPRCost - dOutputMMEFSCost)
                                    End If
                                End If
                            End If
                        End If

                        ' A row is complete when SF-JR, SF-HR and SF-PR all have efficiencies. In
                        ' inverter mode MM-EFS is also needed, unless the pole count differs from
                        ' 4, in which case a missing MM-EFS value is accepted. Example: an
                        ' inverter row with 2 poles and MM-EFS -1 passes, while the same row with
                        ' 4 poles fails.
                        If (bCalcSFJR And bCalcSFHR And bCalcSFPR And iRunType = eRunType.COMMERCIAL) _
                          Or (bCalcSFJR And bCalcSFHR And bCalcSFPR And (bCalcMMEFS Or (iPoleCnt <> 4)) And iRunType = eRunType.INVERTER) Then
                            '計算OK
                        Else
                            'NG
                            If strError <> "" Then
                                ' Messages for successive rows are separated by CR LF.
                                strError = strError & ControlChars.CrLf
                            End If
                            ' Example: row 3 missing SF-HR and SF-PR builds "3行目：SF-HR、SF-PR、",
                            ' and the Substring below removes the final "、".
                            strError = strError & (iState + 1).ToString & "行目："
                            If Not bCalcSFJR Then
                                strError = strError & "SF-JR、"
                            End If
                            If Not bCalcSFHR Then
                                strError = strError & "SF-HR、"
                            End If
                            If Not bCalcSFPR Then
                                strError = strError & "SF-PR、"
                            End If
                            ' MM-EFS is named only under the same condition that made it required
                            ' in the check above.
                            If Not bCalcMMEFS And iRunType = eRunType.INVERTER And iPoleCnt = 4 Then
                                strError = strError & "MM-EFS、"
                            End If
                            strError = strError.Substring(0, strError.Length - 1)
                        End If

                    Next
                    '合計行の回収年数を計算する
                    If xlSheet(m_iInputRowCount + 33, 3).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 3).Value = ""
                    ' The totals row's payback is computed from the totals, not summed from the
                    ' row paybacks: total extra purchase cost divided by total charge saving, for
                    ' each pair only when both totals were written. Example: totals of 60,000 and
                    ' 12,000 give 5.
                    If xlSheet(m_iInputRowCount + 33, 5).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 5).Value = ""
                    If xlSheet(m_iInputRowCount + 33, 3).Value.ToString.Trim <> "" AndAlso xlSheet(m_iInputRowCount + 33, 5).Value.ToString.Trim <> "" Then
                        ' A zero total saving writes "INF". Both this comparison and the division
                        ' work on the Object cell values through late binding.
                        If xlSheet(m_iInputRowCount + 33, 3).Value = 0 Then
                            xlSheet(m_iInputRowCount + 33, 6).Value = "INF"
                        Else
                            xlSheet(m_iInputRowCount + 33, 6).Value = xlSheet(m_iInputRowCount + 33, 5).Value / xlSheet(m_iInputRowCount + 33, 3).Value
                        End If
                    End If

                    If xlSheet(m_iInputRowCount + 33, 8).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 8).Value = ""
                    If xlSheet(m_iInputRowCount + 33, 10).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 10).Value = ""
                    If xlSheet(m_iInputRowCount + 33, 8).Value.ToString.Trim <> "" AndAlso xlSheet(m_iInputRowCount + 33, 10).Value.ToString.Trim <> "" Then
                        If xlSheet(m_iInputRowCount + 33, 8).Value = 0 Then
                            xlSheet(m_iInputRowCount + 33, 11).Value = "INF"
                        Else
                            xlSheet(m_iInputRowCount + 33, 11).Value = xlSheet(m_iInputRowCount + 33, 10).Value / xlSheet(m_iInputRowCount + 33, 8).Value
                        End If
                    End If

                    If xlSheet(m_iInputRowCount + 33, 13).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 13).Value = ""
                    If xlSheet(m_iInputRowCount + 33, 15).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 15).Value = ""
                    If xlSheet(m_iInputRowCount + 33, 13).Value.ToString.Trim <> "" AndAlso xlSheet(m_iInputRowCount + 33, 15).Value.ToString.Trim <> "" Then
                        If xlSheet(m_iInputRowCount + 33, 13).Value = 0 Then
                            xlSheet(m_iInputRowCount + 33, 16).Value = "INF"
                        Else
                            xlSheet(m_iInputRowCount + 33, 16).Value = xlSheet(m_iInputRowCount + 33, 15).Value / xlSheet(m_iInputRowCount + 33, 13).Value
                        End If
                    End If

                    If xlSheet(m_iInputRowCount + 33, 18).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 18).Value = ""
                    If xlSheet(m_iInputRowCount + 33, 20).Value Is Nothing Then xlSheet(m_iInputRowCount + 33, 20).Value = ""
                    If xlSheet(m_iInputRowCount + 33, 18).Value.ToString.Trim <> "" AndAlso xlSheet(m_iInputRowCount + 33, 20).Value.ToString.Trim <> "" Then
                        If xlSheet(m_iInputRowCount + 33, 18).Value = 0 Then
                            xlSheet(m_iInputRowCount + 33, 21).Value = "INF"
                        Else
                            xlSheet(m_iInputRowCount + 33, 21).Value = xlSheet(m_iInputRowCount + 33, 20).Value / xlSheet(m_iInputRowCount + 33, 18).Value
                        End If
                    End If

                    ' The row 45 block gets the same treatment for its two pairs, SF-HR/MM-EFS in
                    ' columns 3, 5 and 6 and SF-PR/MM-EFS in columns 8, 10 and 11.
                    If xlSheet(m_iInputRowCount + 45, 3).Value Is Nothing Then xlSheet(m_iInputRowCount + 45, 3).Value = ""
                    If xlSheet(m_iInputRowCount + 45, 5).Value Is Nothing Then xlSheet(m_iInputRowCount + 45, 5).Value = ""
                    If xlSheet(m_iInputRowCount + 45, 3).Value.ToString.Trim <> "" AndAlso xlSheet(m_iInputRowCount + 45, 5).Value.ToString.Trim <> "" Then
                        If xlSheet(m_iInputRowCount + 45, 3).Value = 0 Then
                            xlSheet(m_iInputRowCount + 45, 6).Value = "INF"
                        Else
                            xlSheet(m_iInputRowCount + 45, 6).Value = xlSheet(m_iInputRowCount + 45, 5).Value / xlSheet(m_iInputRowCount + 45, 3).Value
                        End If
                    End If

                    If xlSheet(m_iInputRowCount + 45, 8).Value Is Nothing Then xlSheet(m_iInputRowCount + 45, 8).Value = ""
                    If xlSheet(m_iInputRowCount + 45, 10).Value Is Nothing Then xlSheet(m_iInputRowCount + 45, 10).Value = ""
                    If xlSheet(m_iInputRowCount + 45, 8).Value.ToString.Trim <> "" AndAlso xlSheet(m_iInputRowCount + 45, 10).Value.ToString.Trim <> "" Then
                        If xlSheet(m_iInputRowCount + 45, 8).Value = 0 Then
                            xlSheet(m_iInputRowCount + 45, 11).Value = "INF"
                        Else
                            xlSheet(m_iInputRowCount + 45, 11).Value = xlSheet(m_iInputRowCount + 45, 10).Value / xlSheet(m_iInputRowCount + 45, 8).Value
                        End If
                    End If

                    'エクセル出力
                    xlBook.Save(sfd.FileName)
                End Using
                ' Completion is reported before the missing-data summary. Rows listed there still
                ' appear in the saved file, with their inputs and whatever results could be
                ' computed.
                MessageBox.Show("出力が完了しました。", m_strMsgTitle, MessageBoxButtons.OK)

                'エラーがあればEXCELファイル出力後にエラーメッセージを出す
                If strError <> "" Then
                    ' The two texts differ only in whether voltage is named, since inverter rows
                    ' always use the fixed "200 / 60".
                    If radioCommercial.Checked Then
                        MessageBox.Show("以下の項目は入力した容量・極数・電圧/周波数で計算するのに必要なデータが存在しないため、計算結果は出力できませんでした。" _
                        & ControlChars.CrLf & ControlChars.CrLf & strError, m_strMsgTitle, MessageBoxButtons.OK)
                    Else
                        MessageBox.Show("以下の項目は入力した容量・極数・周波数で計算するのに必要なデータが存在しないため、計算結果は出力できませんでした。" _
                        & ControlChars.CrLf & ControlChars.CrLf & strError, m_strMsgTitle, MessageBoxButtons.OK)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' モータ計算詳細
    ''' </summary>
    ''' <param name="dOutputSumkW">出力計</param>
    ''' <param name="dEff100">効率</param>
    ''' <param name="dHourPerDay">時間/日</param>
    ''' <param name="dDayPerYear">日/年</param>
    ''' <param name="dChargeRate">電気料金係数</param>
    ''' <param name="dCO2Rate">CO2係数</param>
    ''' <param name="dInputkW">入力値</param>
    ''' <param name="dPowerCons">電力量</param>
    ''' <param name="dCharge">金額</param>
    ''' <param name="dCO2">CO2排出量</param>
    Private Sub CalcMotorDetail(ByVal dOutputSumkW As Double, ByVal dEff100 As Double, ByVal dHourPerDay As Double, _
                                ByVal dDayPerYear As Double, ByVal dChargeRate As Double, ByVal dCO2Rate As Double, _
                                ByRef dInputkW As Double, ByRef dPowerCons As Double, ByRef dCharge As Double, ByRef dCO2 As Double)
        '入力値[kw]＝出力計[kw]／効率
        dInputkW = dOutputSumkW / (dEff100 / 100)

        '電力量[kWh/Year]＝ROUNDUP（入力値[kw]×時間/日×日/年,0）
        dPowerCons = Math.Ceiling(dInputkW * dHourPerDay * dDayPerYear)

        '金額[円]＝ROUNDUP（電力量[kWh/Year]×電気料金係数,0）
        dCharge = Math.Ceiling(dPowerCons * dChargeRate)

        'CO2排出量[Kt-CO2]＝ROUNDUP（電力量[kWh/Year]×CO2係数,0）／1000
        dCO2 = Math.Ceiling(dPowerCons * dCO2Rate) / 1000
    End Sub

    ''' <summary>
    ''' データの入力チェック処理
    ''' </summary>
    ''' <param name="strMessage">メッセージ</param>
    ''' <param name="bListInputCheck">1台当たりのモータ価格以外を入力しているか示すフラグリスト</param>
    Private Function IsAppropriateInput(ByRef strMessage As String, ByRef bListInputCheck As List(Of Boolean)) As Boolean
        '電気料金係数 入力チェック
        If txtPowerChargeRate.Text.Trim() = "" Then
            strMessage = "電気料金係数を入力してください。"
            Return False
        End If

        'CO2係数 入力チェック
        If txtCO2Rate.Text.Trim() = "" Then
            strMessage = "CO2係数を入力してください。"
            Return False
        End If

        ' Each row is compared field by field with whether ColumnOutputkW is filled. bOutCheck is
        ' the reference, and bPoleCheck is reused as scratch for every other field. A row must be
        ' either entirely blank or fully filled, so a mismatch in either direction fails. Example:
        ' a row with only the load factor filled fails at the load-factor check, because bOutCheck
        ' is False and that field's result is True.
        For iState As Integer = 0 To m_iInputRowCount - 1
            Dim bOutCheck As Boolean = False       '出力[kw] チェック用
            Dim bPoleCheck As Boolean = False      '極数 チェック用
            '出力/極数入力チェック
            If dgvInput.Rows(iState).Cells("ColumnOutputkW") Is DBNull.Value Then
                bOutCheck = False
            ElseIf dgvInput.Rows(iState).Cells("ColumnOutputkW").Value = Nothing Then
                bOutCheck = False
            Else
                bOutCheck = True
            End If

            If dgvInput.Rows(iState).Cells("ColumnPoleCnt") Is DBNull.Value Then
                bPoleCheck = False
            ElseIf dgvInput.Rows(iState).Cells("ColumnPoleCnt").Value = Nothing Then
                bPoleCheck = False
            Else
                bPoleCheck = True
            End If

            If bOutCheck <> bPoleCheck Then
                strMessage = (iState + 1).ToString & "行目の必須項目をすべて入力してください。"
                Return False
            End If


            '商用運転は選択による入力なのでチェックも異なる
            If radioCommercial.Checked Then
                ' In commercial mode the voltage/frequency pick is required. It is not checked in
                ' inverter mode because radioCommercial_CheckedChanged fills every row with "200 /
                ' 60" there.
                If dgvInput.Rows(iState).Cells("ColumnVoltFreq") Is DBNull.Value Then
                    bPoleCheck = False
                ElseIf dgvInput.Rows(iState).Cells("ColumnVoltFreq").Value = Nothing Then
                    bPoleCheck = False
                Else
                    bPoleCheck = True
                End If

                If bOutCheck <> bPoleCheck Then
                    strMessage = (iState + 1).ToString & "行目の必須項目をすべて入力してください。"
                    Return False
                End If
            End If

            '周波数入力処理 必須入力項目
            If radioInverter.Checked Then
                ' The frequency is required only in inverter mode, the mode in which its column is
                ' editable.
                If dgvInput.Rows(iState).Cells("ColumnFreq") Is DBNull.Value Then
                    bPoleCheck = False
                ElseIf dgvInput.Rows(iState).Cells("ColumnFreq").Value = Nothing Then
                    bPoleCheck = False
                Else
                    bPoleCheck = True
                End If

                If bOutCheck <> bPoleCheck Then
                    strMessage = (iState + 1).ToString & "行目の必須項目をすべて入力してください。"
                    Return False
                End If

            End If

            '負荷率　必須入力項目
            If dgvInput.Rows(iState).Cells("ColumnLoadFactor") Is DBNull.Value Then
                bPoleCheck = False
            ElseIf dgvInput.Rows(iState).Cells("ColumnLoadFactor").Value = Nothing Then
                bPoleCheck = False
            Else
                bPoleCheck = True
            End If

            If bOutCheck <> bPoleCheck Then
                strMessage = (iState + 1).ToString & "行目の必須項目をすべて入力してください。"
                Return False
            End If

            '台数　入力処理 必須入力項目
            If dgvInput.Rows(iState).Cells("ColumnUnitCnt") Is DBNull.Value Then
                bPoleCheck = False
            ElseIf dgvInput.Rows(iState).Cells("ColumnUnitCnt").Value Is Nothing OrElse dgvInput.Rows(iState).Cells("ColumnUnitCnt").Value.ToString = "" Then
                bPoleCheck = False
            Else
                bPoleCheck = True
            End If

            If bOutCheck <> bPoleCheck Then
                strMessage = (iState + 1).ToString & "行目の必須項目をすべて入力してください。"
                Return False
            End If

            '使用時間/日　必須入力項目
            If dgvInput.Rows(iState).Cells("ColumnHourPerDay") Is DBNull.Value Then
                bPoleCheck = False
            ElseIf dgvInput.Rows(iState).Cells("ColumnHourPerDay").Value Is Nothing OrElse dgvInput.Rows(iState).Cells("ColumnHourPerDay").Value.ToString = "" Then
                bPoleCheck = False
            Else
                bPoleCheck = True
            End If

            If bOutCheck <> bPoleCheck Then
                strMessage = (iState + 1).ToString & "行目の必須項目をすべて入力してください。"
                Return False
            End If

            '使用日/年　入力処理 必須入力項目
            If dgvInput.Rows(iState).Cells("ColumnDayPerYear") Is DBNull.Value Then
                bPoleCheck = False
            ElseIf dgvInput.Rows(iState).Cells("ColumnDayPerYear").Value Is Nothing OrElse dgvInput.Rows(iState).Cells("ColumnDayPerYear").Value.ToString = "" Then
                bPoleCheck = False
            Else
                bPoleCheck = True
            End If
            If bOutCheck <> bPoleCheck Then
                strMessage = (iState + 1).ToString & "行目の必須項目をすべて入力してください。"
                Return False
            End If
            ' 行の必須項目が全入力された場合のみデータあり入力行とする
            bListInputCheck(iState) = bOutCheck

            '存在しないデータ対応　本来は計算結果を格納するテーブルでデータがあるかないかで制御できる
            If bOutCheck AndAlso dgvInput.Rows(iState).Cells("ColumnPoleCnt").Value = "6" AndAlso dgvInput.Rows(iState).Cells("ColumnOutputkW").Value = "55" Then
                ' The check compares the exact drop-down strings and rejects the whole export,
                ' naming the one-based row.
                strMessage = "出力55kW・極数6のデータは存在しません。" & (iState + 1).ToString & "行目の出力または極数を別の値にしてください。"
                Return False
            End If
        Next

        '入力行が1行もなかったらNG
        Dim bHaveData As Boolean = False
        ' Or over all the flags stays False only when every row was blank.
        For iState As Integer = 0 To bListInputCheck.Count - 1
            bHaveData = bHaveData Or bListInputCheck(iState)
        Next
        If bHaveData = False Then
            strMessage = "表には1行以上入力してください。"
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' 運転対象が変更された時の処理
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">発生したイベントデータ</param>
    Private Sub radioCommercial_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Runs whenever radioCommercial's Checked value changes, including when it is cleared, and
        ' then takes the Else branch. It switches which of ColumnVoltFreq, ColumnFreq and
        ' ColumnMMEFS are editable, and greys the header and cells of the read-only ones.
        Dim bHaveData As Boolean
        Try
            If radioCommercial.Checked Then
                ColumnMMEFS.ReadOnly = True
                ColumnVoltFreq.ReadOnly = False
                ColumnFreq.ReadOnly = True
                ColumnMMEFS.HeaderCell.Style.ForeColor = Color.Gray
                ColumnMMEFS.DefaultCellStyle.ForeColor = Color.Gray
                ColumnVoltFreq.HeaderCell.Style.ForeColor = Color.Black
                ColumnVoltFreq.DefaultCellStyle.ForeColor = Color.Black
                ColumnFreq.HeaderCell.Style.ForeColor = Color.Gray
                ColumnFreq.DefaultCellStyle.ForeColor = Color.Gray

                '商用の場合、行に入力がなければ電圧/周波数を消す
                For iState As Integer = 0 To m_iInputRowCount - 1
                    ' A row counts as used if output, poles, load factor, unit count, hours or
                    ' days holds anything; the empty If branches do nothing and only the Else sets
                    ' the flag. Used rows keep their voltage/frequency, so "200 / 60" from
                    ' inverter mode stays as their commercial pick, while blank rows are reset to
                    ' the empty item.
                    bHaveData = False

                    ' 出力のチェック
                    If dgvInput.Rows(iState).Cells("ColumnOutputkW") Is DBNull.Value Then
                    ElseIf dgvInput.Rows(iState).Cells("ColumnOutputkW").Value = Nothing Then
                    Else
                        bHaveData = True
                    End If

                    ' 極数のチェック
                    If dgvInput.Rows(iState).Cells("ColumnPoleCnt") Is DBNull.Value Then
                    ElseIf dgvInput.Rows(iState).Cells("ColumnPoleCnt").Value = Nothing Then
                    Else
                        bHaveData = True
                    End If

                    ' 負荷率のチェック
                    If dgvInput.Rows(iState).Cells("ColumnLoadFactor") Is DBNull.Value Then
                    ElseIf dgvInput.Rows(iState).Cells("ColumnLoadFactor").Value = Nothing Then
                    Else
                        bHaveData = True
                    End If

                    ' 台数のチェック
                    If dgvInput.Rows(iState).Cells("ColumnUnitCnt") Is DBNull.Value Then
                    ElseIf dgvInput.Rows(iState).Cells("ColumnUnitCnt").Value = Nothing Then
                    Else
                        bHaveData = True
                    End If

                    ' 時間/日のチェック
                    If dgvInput.Rows(iState).Cells("ColumnHourPerDay") Is DBNull.Value Then
                    ElseIf dgvInput.Rows(iState).Cells("ColumnHourPerDay").Value = Nothing Then
                    Else
                        bHaveData = True
                    End If

                    ' 日/年のチェック
                    If dgvInput.Rows(iState).Cells("ColumnDayPerYear") Is DBNull.Value Then
                    ElseIf dgvInput.Rows(iState).Cells("ColumnDayPerYear").Value = Nothing Then
                    Else
                        bHaveData = True
                    End If

                    ' 何か行に入力されている場合は消さない
                    If bHaveData = False Then
                        dgvInput.Rows(iState).Cells("ColumnVoltFreq").Value = ""
                    End If
                Next
            Else
                ColumnMMEFS.ReadOnly = False
                ColumnVoltFreq.ReadOnly = True
                ColumnFreq.ReadOnly = False
                ColumnMMEFS.HeaderCell.Style.ForeColor = Color.Black
                ColumnMMEFS.DefaultCellStyle.ForeColor = Color.Black
                ColumnFreq.HeaderCell.Style.ForeColor = Color.Black
                ColumnFreq.DefaultCellStyle.ForeColor = Color.Black
                ColumnVoltFreq.HeaderCell.Style.ForeColor = Color.Gray
                ColumnVoltFreq.DefaultCellStyle.ForeColor = Color.Gray

                ' Every row, blank or not, gets "200 / 60", which overwrites any earlier
                ' commercial pick. btnOutputCalc_Click writes the same value for inverter rows.
                For iState As Integer = 0 To m_iInputRowCount - 1
                    '電圧/周波数を「200 / 60」に設定
                    dgvInput.Rows(iState).Cells("ColumnVoltFreq").Value = "200 / 60"
                Next

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "担当者テキストボックス"

    ''' <summary>
    ''' 担当者テキストボックスでテキストが変わった時の処理
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">発生したイベントデータ</param>
    Private Sub txtPreparedBy_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The flag is set on any change, including the reassignment below, and nothing sets it
            ' back to False. From then on txtPreparedBy_Enter no longer selects all, and the
            ' export writes the prepared-by cells.
            m_bPreByTextChanged = True

            ' Assigning Text below raises this handler again. On that pass the text after the
            ' first break holds no further break, so the text is rebuilt unchanged.
            Dim i As Integer = txtPreparedBy.Text.IndexOf(Environment.NewLine)
            If Not i = -1 Then
                ' 2行以上入力された場合は2行目以降を連結して表示
                Dim tmp As String = txtPreparedBy.Text.Substring(i + Environment.NewLine.Length, _
                                                              txtPreparedBy.TextLength - i - Environment.NewLine.Length)
                ' Example, with NewLine the break that Enter inserts: "A" & NewLine & "B" & NewLine & "C"
                ' becomes "A" & NewLine & "B C".
                txtPreparedBy.Text = txtPreparedBy.Text.Substring(0, i + Environment.NewLine.Length) & tmp.Replace(Environment.NewLine, " ")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 担当者が編集されていない状態でフォーカスしたときにテキストを全選択する
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">発生したイベントデータ</param>
    Private Sub txtPreparedBy_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPreparedBy.Enter
        ' Select-all happens only while the text is untouched, so typing replaces the initial
        ' text. MouseButtons reports the buttons currently held. When focus came from a click,
        ' that click would place the caret, so m_bEnterByMouse asks txtPreparedBy_MouseDown to
        ' select everything once more.
        Try
            If m_bPreByTextChanged = False Then
                txtPreparedBy.SelectAll()
                If MouseButtons <> Windows.Forms.MouseButtons.None Then
                    m_bEnterByMouse = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 担当者が編集されていない状態でクリックによりフォーカスしたときにテキストを全選択する
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">発生したイベントデータ</param>
    Private Sub txtPreparedBy_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtPreparedBy.MouseDown
        Try
            ' The flag is cleared after one use, so later clicks inside the box place the caret
            ' normally.
            If m_bEnterByMouse Then
                txtPreparedBy.SelectAll()
                m_bEnterByMouse = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' 汎用の小数入力系テキストボックスのフォーカスアウト時の処理
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">発生したイベントデータ</param>
    Private Sub txtDouble_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPowerChargeRate.Leave, txtCO2Rate.Leave
        ' Shared by the charge-rate and CO2-rate boxes. sender is an Object, and its Text and
        ' Clear members are reached through late binding. Full-width characters are narrowed
        ' before parsing, and a negative value becomes its absolute value. Values above
        ' 999999999999 and text that is not numeric are cleared with a warning; an empty box is
        ' left alone.
        Dim dNo As Double
        Try
            If sender.Text.Length <> 0 Then
                '全角を半角に変換
                If Double.TryParse(StrConv(sender.Text, vbNarrow), dNo) Then
                    If dNo < 0 Then  ' 負数の場合
                        dNo = -dNo
                    End If
                    If dNo > 999999999999 Then
                        sender.Clear()
                        MessageBox.Show("値が大きすぎます。", m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        ' Assigning the Double writes its default string form back into the box.
                        ' Example: "-012.50" becomes "12.5".
                        sender.Text = dNo
                    End If
                Else
                    sender.Clear()
                    MessageBox.Show("数値を入力してください。", m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 汎用の小数入力系セルの編集が終了したときの処理
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">発生したイベントデータ</param>
    Private Sub dgvInput_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvInput.CellEndEdit
        ' Normalizes the value of the cell whose edit just ended, chosen by its column; other
        ' columns, such as the drop-downs, are left as they are. Rejected input becomes an empty
        ' string, which IsAppropriateInput treats as missing, and a warning is shown.
        Dim dNo As Double
        Dim sNo As String
        Dim iNo As Long
        Try
            ' A cell left empty has Value Nothing and is skipped, so moving through a blank cell
            ' raises no warning.
            If Not dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex) Is DBNull.Value AndAlso Not dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                ' Price cells keep text: a leading \ is removed, and the number is written back
                ' with a \ prefix and thousands separators, which btnOutputCalc_Click strips again
                ' before CDbl.
                If e.ColumnIndex = dgvInput.Columns("ColumnSFJR").Index OrElse _
                   e.ColumnIndex = dgvInput.Columns("ColumnSFHR").Index OrElse _
                   e.ColumnIndex = dgvInput.Columns("ColumnSFPR").Index OrElse _
                   e.ColumnIndex = dgvInput.Columns("ColumnMMEFS").Index Then

                    'トリム&半角変換&先頭の円マークの除去
                    sNo = dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Trim
                    sNo = StrConv(sNo, vbNarrow)
                    ' Only a \ in the first position is removed, so re-editing an already
                    ' formatted value such as \1,234 parses again as 1234.
                    If sNo.IndexOf("\") = 0 Then
                        sNo = sNo.Substring(1, sNo.Length - 1)
                    End If
                    ' Double.TryParse with no style argument accepts thousands separators, so the
                    ' commas this handler inserts parse again on the next edit.
                    If Double.TryParse(sNo, dNo) Then
                        If dNo < 0 Then  ' 負数の場合
                            dNo = -dNo
                        End If
                        If dNo > 999999999999 Then
                            dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                            MessageBox.Show("値が大きすぎます。", m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else
                            ' Only the integer part gets separators; the fraction is appended
                            ' unchanged. Example: 1234.5 becomes "\1,234.5", and 1234 becomes
                            ' "\1,234" in the Else branch.
                            If dNo.ToString.IndexOf(".") > -1 Then
                                iNo = CLng(dNo.ToString.Substring(0, dNo.ToString.IndexOf(".")))
                                dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "\" + iNo.ToString("#,0")
                                dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value &= dNo.ToString.Substring(dNo.ToString.IndexOf("."))
                            Else    '小数点以下がない場合は円マークと桁区切りをつける
                                dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "\" + dNo.ToString("#,0")
                            End If
                        End If
                    Else
                        dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        MessageBox.Show("数値を入力してください。", m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                ElseIf e.ColumnIndex = dgvInput.Columns("ColumnFreq").Index Then
                    ' The frequency must be between 3 and 60 inclusive after taking the absolute
                    ' value. btnOutputCalc_Click divides it by 60, so 60 leaves the rated output
                    ' unscaled and 30 halves it.
                    If Double.TryParse(StrConv(CStr(dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value), vbNarrow), dNo) Then
                        If dNo < 0 Then  ' 負数の場合
                            dNo = -dNo
                        End If
                        If 3 <= dNo And dNo <= 60 Then
                            ' Writing dNo stores a Double in the cell, replacing the typed text.
                            dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = dNo
                        Else
                            dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                            MessageBox.Show("3～60の間で入力してください。", m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    Else
                        dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        MessageBox.Show("数値を入力してください。", m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                ElseIf e.ColumnIndex = dgvInput.Columns("ColumnLoadFactor").Index Then
                    ' The load factor is a percentage from 25 to 125. btnOutputCalc_Click divides
                    ' it by 100, so 80 scales the output by 0.8.
                    If Double.TryParse(StrConv(CStr(dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value), vbNarrow), dNo) Then
                        '値が0未満のときは絶対値にする
                        If dNo < 0 Then
                            dNo = -dNo
                        End If
                        If 25 <= dNo And dNo <= 125 Then
                            dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = dNo
                        Else
                            dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                            MessageBox.Show("25～125の間で入力してください。", m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    Else
                        dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        MessageBox.Show("数値を入力してください。", m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                ElseIf e.ColumnIndex = dgvInput.Columns("ColumnUnitCnt").Index Then
                    ' The unit count has only an upper bound, so 0 or a fraction is accepted. It
                    ' multiplies both the row's output and the extra purchase cost.
                    If Double.TryParse(StrConv(CStr(dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value), vbNarrow), dNo) Then
                        '値が0未満のときは絶対値にする
                        If dNo < 0 Then
                            dNo = -dNo
                        End If
                        If dNo <= 999999999999 Then
                            dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = dNo
                        Else
                            dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                            MessageBox.Show("値が大きすぎます。", m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    Else
                        dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        MessageBox.Show("数値を入力してください。", m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                ElseIf e.ColumnIndex = dgvInput.Columns("ColumnHourPerDay").Index Then
                    ' Hours per day are accepted from 0 to 24. Together with days per year they
                    ' give the yearly running hours that CalcMotorDetail multiplies by, for
                    ' example 24 × 365 = 8760.
                    If Double.TryParse(StrConv(CStr(dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value), vbNarrow), dNo) Then
                        '値が0未満のときは絶対値にする
                        If dNo < 0 Then
                            dNo = -dNo
                        End If
                        If dNo <= 24 Then
                            dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = dNo
                        Else
                            dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                            MessageBox.Show("0～24の間で入力してください。", m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    Else
                        dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        MessageBox.Show("数値を入力してください。", m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                ElseIf e.ColumnIndex = dgvInput.Columns("ColumnDayPerYear").Index Then
                    ' Days per year are accepted from 0 to 366. Zero passes, and it makes the
                    ' row's kWh, charge and CO2 all 0.
                    If Double.TryParse(StrConv(CStr(dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value), vbNarrow), dNo) Then
                        '値が0未満のときは絶対値にする
                        If dNo < 0 Then
                            dNo = -dNo
                        End If
                        If dNo <= 366 Then
                            dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = dNo
                        Else
                            dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                            MessageBox.Show("0～366の間で入力してください。", m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    Else
                        dgvInput.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        MessageBox.Show("数値を入力してください。", m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, m_strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

End Class
