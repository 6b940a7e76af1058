<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class calc_reducing_power
    Inherits VB_LIB.MAIN_FORM

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Protected WithEvents WORK_PNL As VB_LIB.DoubleBuffPanel
End Class
