''' <summary>
''' Loads the logo images and icon into public fields from a fixed folder under Program Files. The
''' AMD64 case points to the 32-bit Program Files folder. Each of the three loads has its own Try,
''' so one missing or unreadable file leaves only that field unset and the others still load.
''' </summary>
Public Class claseLogoSierra
    Public clase_picLogo1c As Image
    Public clase_picLogo2m As Image
    Public clase_icon As Icon

    Dim strPF As String

    Public Sub clase_ExhibeLogo()
        ' Callers must invoke this before reading the fields, which stay Nothing until a load
        ' succeeds.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")

        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        Try
            clase_picLogo1c = Image.FromFile(strPF + "\Utilerias SIERRA\Utilerias de Base de Datos SQL\Logos\LogoSierra_1c.png")
        Catch ex As Exception

        End Try

        Try
            clase_picLogo2m = Image.FromFile(strPF + "\Utilerias SIERRA\Utilerias de Base de Datos SQL\Logos\LogoSierra_2m.png")
        Catch ex As Exception

        End Try

        Try
            clase_icon = New Icon(strPF + "\Utilerias SIERRA\Utilerias de Base de Datos SQL\Logos\LogoSierra_4s.ico")
        Catch ex As Exception

        End Try
    End Sub

End Class
