' Fills the staff password dialog AccesoSierra (Comun/AccesoSierra.vb) of 002 and 013 as a user
' would: when it shows, types the password and presses Aceptar. The right password is the test
' project's own ClaveAccesoSierra appSetting (its App.config), as the part reads it from its own.
Public Module ClaveAcceso
    Public ReadOnly Property Correcta As String
        Get
            Return System.Configuration.ConfigurationManager.AppSettings("ClaveAccesoSierra")
        End Get
    End Property

    ''' <summary>Types <paramref name="clave"/> into every AccesoSierra that shows until disposed.</summary>
    Public Function Teclear(clave As String) As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.GetType().Name = "AccesoSierra" AndAlso f.Visible Then
                                       DirectCast(Ui.Field(f, "txtClave"), TextBox).Text = clave
                                       Ui.Click(f, "btnAceptar")
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function
End Module
