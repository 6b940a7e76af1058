Namespace VB_LIB

    ''' <summary>
    ''' ダブルバッファで描画するパネル
    ''' </summary>
    Public Class DoubleBuffPanel
        Inherits Panel

        ''' <summary>
        ''' Double buffering has the panel paint off-screen first, which cuts flicker on repaint.
        ''' </summary>
        Public Sub New()
            Me.DoubleBuffered = True
        End Sub

    End Class

End Namespace
