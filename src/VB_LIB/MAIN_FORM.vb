Namespace VB_LIB

    ''' <summary>
    ''' 画面の基底フォーム（クライアント領域 cGL_FORM_W × cGL_FORM_H、ロード時に FormLoad を呼ぶ）
    ''' </summary>
    Public Class MAIN_FORM
        Inherits Form

        ''' <summary>フォームのクライアント領域の幅</summary>
        Public Const cGL_FORM_W As Integer = 800
        ''' <summary>フォームのクライアント領域の高さ</summary>
        Public Const cGL_FORM_H As Integer = 600

        Public Sub New()
            ' Sizing the client area rather than the outer window lets derived screens place
            ' controls against cGL_FORM_W and cGL_FORM_H whatever the border and title bar take
            ' up.
            Me.ClientSize = New Size(cGL_FORM_W, cGL_FORM_H)
        End Sub

        ''' <summary>
        ''' フォームをロードしたときに派生画面のコントロールを作成する
        ''' </summary>
        Protected Overridable Sub FormLoad()
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            ' Derived screens build their controls before the base OnLoad raises Load, so Load
            ' handlers already find them.
            FormLoad()
            MyBase.OnLoad(e)
        End Sub

    End Class

End Namespace
