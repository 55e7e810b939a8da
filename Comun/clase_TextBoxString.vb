Namespace Global.ControlTextBoxString

    ''' <summary>
    ''' Caja de texto de captura (008, 010): Enter o flecha abajo pasan al siguiente campo en el
    ''' orden de tabulación, como esperan las formas que la usan.
    ''' </summary>
    Public Class clase_TextBoxString
        Inherits System.Windows.Forms.TextBox

        Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Or Me.Multiline Then Exit Sub
            If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
                e.Handled = True
                If Me.FindForm IsNot Nothing Then Me.FindForm.SelectNextControl(Me, True, True, True, True)
            End If
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
            ' Sin sonido al pasar de campo con Enter
            If e.KeyChar = Chr(13) And Not Me.Multiline Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub

    End Class

End Namespace
