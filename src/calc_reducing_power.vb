' On load, adds a double-buffered panel that fills the form below a 50-pixel top band, and each
' repaint of that panel draws a black border rectangle 20 pixels short of its right and bottom
' edges.
Partial Public Class calc_reducing_power

#Region "定数定義"
    Private Const cMH_WAKU_EX% = 20
    ''' <summary>
    ''' The panel is placed at this y offset and made this much shorter than the form.
    ''' </summary>
    Private Const cMH_P_Y% = 50
#End Region

#Region "変数定義"
#End Region

#Region "Readコントロール作成"

    ''' <summary>
    ''' 作業台帳表示用パネル作成
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub FormLoad()

        WORK_PNL = New VB_LIB.DoubleBuffPanel
        With WORK_PNL
            .Name = "WORK_PNL"
            .Size = New System.Drawing.Size(cGL_FORM_W, cGL_FORM_H - cMH_P_Y)
            .Location = New System.Drawing.Point(0, cMH_P_Y)
        End With
        Me.Controls.Add(WORK_PNL)
        AddHandler WORK_PNL.Paint, New System.Windows.Forms.PaintEventHandler(AddressOf WORK_PNL_PAINT)

    End Sub

    ''' <summary>
    ''' 作業台帳表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub WORK_PNL_PAINT(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        Using p As New System.Drawing.Pen(System.Drawing.Color.Black)
            ' The rectangle starts at the panel's top-left corner and measures cGL_FORM_W-20 by
            ' cGL_FORM_H-70.
            e.Graphics.DrawRectangle(p, 0, 0, cGL_FORM_W - cMH_WAKU_EX, cGL_FORM_H - cMH_P_Y - cMH_WAKU_EX)

        End Using

    End Sub


#End Region

End Class
