' Stores a choice between the resolution seen at startup and a fixed 1024 x 768 as "0" or "1" in a
' one-line text file, and shows the stored choice in Label1. Loading reads the file into strR to
' pick the label text, while each button sets strLin and strMsg2 before Actualizar_Resolucion
' writes and reports them.
Option Strict On
Option Explicit On

Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Windows.Forms

Public Class Form1
    Dim strLin As String
    Dim strMsg As String
    Dim strMsg2 As String

    Dim strR As String
    ''' <summary>
    ''' Read once when the form is created, so every caption shows the size at startup.
    ''' </summary>
    Dim i_PresentWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Dim i_PresentHeight As Integer = Screen.PrimaryScreen.Bounds.Height

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strMsg = "( " & i_PresentWidth & " x " & i_PresentHeight & " )"
        btnActual.Text = "  Resolución Actual       " & strMsg
        Leer_Resolucion()
        ' Any other value, including none when the file cannot be read, leaves Label1 unchanged.
        Select Case strR
            Case "0"
                Label1.Text = "Actual ( " & i_PresentWidth & " x " & i_PresentHeight & " )"
            Case "1"
                Label1.Text = "Original ( 1024 x 768 )"
        End Select
    End Sub

    Private Sub btnOriginal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOriginal.Click
        strLin = "1"
        strMsg2 = "Original ( 1024 x 768 )"
        Actualizar_Resolucion()
    End Sub

    Private Sub btnActual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActual.Click
        strLin = "0"
        strMsg2 = "Actual ( " & i_PresentWidth & " x " & i_PresentHeight & " )"
        Actualizar_Resolucion()
    End Sub

    Private Sub Actualizar_Resolucion()
        Try
            ' Output mode replaces the file's contents, so it holds only the latest choice.
            FileOpen(1, "c:\SybeDex\Resolucion.txt", OpenMode.Output)
            Try
                Print(1, strLin)
            Catch ex As System.Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Catch ex As System.Exception
            FileClose(1)
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        End Try
        FileClose(1)
        ' Runs only when the file could be opened; an open failure is reported above and
        ' returns early.
        Label1.Text = strMsg2
        Beep()
        MessageBox.Show(strMsg2, "Resolución modificada...", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Leer_Resolucion()
        Dim mArray() As String

        Try
            FileOpen(1, "c:\SybeDex\Resolucion.txt", OpenMode.Input)
            strLin = LineInput(1)
            ' Only the first comma-separated field counts, so "1,x" yields "1".
            mArray = Split(strLin, ",")
            Try
                strR = mArray(0)
            Catch ex As System.Exception
                strR = "0"
            End Try
        Catch ex As System.Exception
        End Try
        FileClose(1)
        ' This compares text rather than numbers, so "5" or "10" becomes "0", while "0" and "1"
        ' are kept.
        If strR > "1" Then strR = "0"
    End Sub

End Class
