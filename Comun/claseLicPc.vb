Imports System.IO

''' <summary>
''' Reads this PC's licence (mLicPc, positions 1-6) from &lt;drive&gt;\WinLic\LicPc.key, one line
''' encrypted with EncDecMD5, which the licence tool GenKey ("Licencia Pc") writes. bolLicPc is
''' True (an error) when the key is missing, unreadable or holds no licence.
''' </summary>
Public Class claseLicPc

    Public bolLicPc As Boolean

    Public Sub Leer_LicenciaPc()
        Dim FuncCls As New EncDecMD5
        Dim strLicPc As String = Mid(CurDir(), 1, 2) & "\WinLic\LicPc.key"
        Dim strLinea As String

        mLicPc = ""
        bolLicPc = True
        Try
            Using objStreamReader As New StreamReader(strLicPc)
                strLinea = objStreamReader.ReadLine()
            End Using
            strLinea = FuncCls.DecryptPassword(strLinea).ToString
            mLicPc = Mid(strLinea, 1, 6).Trim
            bolLicPc = (mLicPc = "")
        Catch ex As Exception
            bolLicPc = True
        End Try

        If bolLicPc Then
            MessageBox.Show("No localizó la licencia de esta Pc: LicPc.key." & vbCr & _
                            "Ejecute Licencia Pc en Servidor" & vbCr & "GenKey", _
                            "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
