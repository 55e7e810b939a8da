' Arranque de chkUno pasada la licencia, datos de prueba en el sustituto de SQL Server y ayuda para
' las formas modales que el programa abre con ShowDialog.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Reflection

Public Class BasesCorreo
    Implements IDisposable

    Public ReadOnly Sql As SqlStandIn
    Public ReadOnly Trabajo As String
    ''' <summary>
    ''' Set once from Today when the fixture is built. Every database name is prefix + "_000001_" +
    ''' Ano, here and in Cnn and the globals, so all three places must build it the same way.
    ''' </summary>
    Public ReadOnly Ano As String = Today.Year.ToString

    Public Sub New()
        ' Each argument joins a database name, built as in Cnn, to a script path with an equals
        ' sign.
        Sql = SqlStandIn.Start("BDOpe_000001_" & Ano & "=010_MelleZo/sql/BDOpe.sql",
                               "BDNom_000001_" & Ano & "=010_MelleZo/sql/BDNom.sql",
                               "BDCsd_000001_" & Ano & "=010_MelleZo/sql/BDCsd.sql")
        ' Groups go in first, then the rows that point at them. In BDOpe five rows carry group
        ' 001: three clients, one provider and one "other". Group 002 has only two OpeAgr members,
        ' and one of them uses a domain that is not in OpeSvr. Group 009 starts with no members.
        Ejecuta("BDOpe",
            "INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc) VALUES ('001', 'Clientes norte')",
            "INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc) VALUES ('002', 'Revision')",
            "INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc) VALUES ('009', 'Agregados')",
            "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom, OpeCli_Ema) VALUES ('00004', 'Cliente Cuatro', 'cuatro@correo.example')",
            "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Ema) VALUES ('00002', 'Proveedor Dos', 'prv2@correo.example')",
            "INSERT INTO OpeSvr VALUES ('correo.example')",
            "INSERT INTO OpeZon VALUES ('010', 'Zona Centro')",
            "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom, OpeCli_Ema, OpeCli_Gpo, OpeCli_CC) VALUES ('00001', 'Cliente Uno', 'uno@correo.example', '001', 'copia@correo.example')",
            "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom, OpeCli_Ema, OpeCli_Gpo) VALUES ('00002', 'Cliente Dos', 'dos@correo.example', '001')",
            "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom, OpeCli_Ema, OpeCli_Gpo) VALUES ('00003', 'Cliente Tres', 'tres@correo.example', '001')",
            "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Ema, OpePrv_Gpo) VALUES ('00001', 'Proveedor Uno', 'prv@correo.example', '001')",
            "INSERT INTO OpeOtr VALUES ('00001', NULL, 'Otro Uno', NULL, 'otro@correo.example', NULL, '001', NULL)",
            "INSERT INTO OpeAgr (OpeAgr_Gpo, OpeAgr_Tip, OpeAgr_Cve, OpeAgr_Nom, OpeAgr_Ema) VALUES ('002', '2', '00001', 'Otro Uno', 'otro@correo.example')",
            "INSERT INTO OpeAgr (OpeAgr_Gpo, OpeAgr_Tip, OpeAgr_Cve, OpeAgr_Nom, OpeAgr_Ema) VALUES ('002', '2', '00009', 'Mal Dominio', 'mal@desconocido.example')")
        ' Only employee 00001 and socio 00001 below get group 001; the second row of each has no
        ' group.
        Ejecuta("BDNom", "INSERT INTO NomEmp VALUES ('00001', '001', 'Ana', 'Perez', 'Lopez', NULL, 'ana@correo.example')",
                "INSERT INTO NomEmp VALUES ('00002', NULL, 'Luis', 'Gomez', NULL, NULL, 'luis@correo.example')")
        Ejecuta("BDCsd", "INSERT INTO CsdSoc (CsdSoc_Cve, CsdSoc_Nom, CsdSoc_Gpo, CsdSoc_Ema) VALUES ('00001', 'Socio Uno', '001', 'socio@correo.example')",
                "INSERT INTO CsdSoc (CsdSoc_Cve, CsdSoc_Nom, CsdSoc_Ema) VALUES ('00002', 'Socio Dos', 'socio2@correo.example')")

        ' Lo que Form1_Load toma de SS000000.key y las conexiones que arma con la clave y el año.
        Global_("modClaveLicencia", "000001")
        Global_("modNombreEmpresa", "Empresa de Prueba")
        Global_("modAno", Ano)
        For Each bd In {"BDOpe", "BDNom", "BDCsd"}
            Global_("modstr" & bd, bd & "_000001_" & Ano)
            Global_("modstrcnn" & bd, "Data Source=" & Sql.Server & ";User ID=sa;Password=x;Initial Catalog=" & bd & "_000001_" & Ano & ";POOLING=FALSE")
        Next
        ' Mono lee C:\... como ruta relativa: se trabaja en una carpeta propia.
        Trabajo = Path.Combine(Path.GetTempPath(), "mellezo" & Guid.NewGuid().ToString("N"))
        ' The "N" format gives 32 hex digits with no dashes, so each fixture gets its own folder
        ' name.
        Directory.CreateDirectory(Trabajo)
        ' This changes the current directory for the whole process, so relative paths that the
        ' program writes land under Trabajo.
        Directory.SetCurrentDirectory(Trabajo)
    End Sub

    ''' <summary>
    ''' Ejecuta and Valor resolve their connection through this method and open a new connection on
    ''' every call.
    ''' </summary>
    Public Function Cnn(bd As String) As String
        Return Sql.ConnectionString(bd & "_000001_" & Ano)
    End Function

    ''' <summary>
    ''' Statements run in the given order on one connection, with no transaction. If one fails it
    ''' throws, and the ones before it stay applied. With no statements, the connection only opens
    ''' and closes.
    ''' </summary>
    Public Sub Ejecuta(bd As String, ParamArray sentencias() As String)
        Using c As New SqlConnection(Cnn(bd))
            c.Open()
            For Each s In sentencias
                Using cmd As New SqlCommand(s, c)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Same as above, but for a single statement that takes one parameter, for values known only at
    ''' run time, such as the SMTP port.
    ''' </summary>
    Public Sub Ejecuta(bd As String, sentencia As String, parametro As SqlParameter)
        Using c As New SqlConnection(Cnn(bd))
            c.Open()
            Using cmd As New SqlCommand(sentencia, c)
                cmd.Parameters.Add(parametro)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' ExecuteScalar gives the first column of the first row. It returns Nothing when there are no
    ''' rows and DBNull when the value is NULL; callers then call ToString on it.
    ''' </summary>
    Public Function Valor(bd As String, consulta As String) As Object
        Using c As New SqlConnection(Cnn(bd))
            c.Open()
            Using cmd As New SqlCommand(consulta, c)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Una variable global del programa (modCorreo o Module1).</summary>
    Public Shared Sub Global_(nombre As String, valor As Object)
        ' It scans every type in chkUno's assembly and uses the first static field with that name,
        ' of any visibility, but only on a type named modCorreo or Module1. Fields with the same
        ' name on other types are skipped. If no such field exists, it throws with the name.
        For Each t In GetType(MelleZo.chkUno).Assembly.GetTypes()
            Dim f = t.GetField(nombre, BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)
            If f IsNot Nothing AndAlso (t.Name = "modCorreo" OrElse t.Name = "Module1") Then f.SetValue(Nothing, valor) : Return
        Next
        Throw New ArgumentException(nombre)
    End Sub

    ''' <summary>
    ''' Same search as the setter; returns the field's value as Object.
    ''' </summary>
    Public Shared Function Global_(nombre As String) As Object
        For Each t In GetType(MelleZo.chkUno).Assembly.GetTypes()
            Dim f = t.GetField(nombre, BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)
            If f IsNot Nothing AndAlso (t.Name = "modCorreo" OrElse t.Name = "Module1") Then Return f.GetValue(Nothing)
        Next
        Throw New ArgumentException(nombre)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Sql.Dispose()
    End Sub
End Class

''' <summary>Las pruebas de formas corren una tras otra sobre las mismas bases.</summary>
<CollectionDefinition("Correo")>
Public Class ColeccionCorreo
    Implements ICollectionFixture(Of BasesCorreo)
End Class

Public Module Arranque
    ''' <summary>
    ''' chkUno como queda tras Form1_Load pasada la licencia: Form1_Load empieza con las
    ''' comprobaciones (ss.dat, reloj, formato de fecha, SS000000.key) que aquí no se pasan, así que
    ''' la prueba lo desliga y llama lo que Load llama después de ellas.
    ''' </summary>
    Public Function AbrirChkUno() As MelleZo.chkUno
        Dim frm As New MelleZo.chkUno
        ' Load handlers are stored in Component's private Events list under a static key.
        Dim eventos = DirectCast(GetType(Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), EventHandlerList)
        ' The key's field name differs between Windows Forms runtimes, so whichever of the two
        ' names exists is used.
        Dim campo = If(GetType(Form).GetField("LoadEvent", BindingFlags.Static Or BindingFlags.NonPublic),
                       GetType(Form).GetField("EVENT_LOAD", BindingFlags.Static Or BindingFlags.NonPublic))
        Dim clave = campo.GetValue(Nothing)
        ' It removes the delegate currently stored under the key, which takes away every Load
        ' subscriber at once.
        eventos.RemoveHandler(clave, eventos(clave))
        Ui.Open(frm)
        ' These are called by name in this order. If the part of Form1_Load after its checks
        ' changes, this list has to change with it.
        For Each m In {"Leer_Parametros", "Tool_tips", "Tool_tips2", "Carga_FormatoCdx", "Carga_FormatoCdx2", "Habilita_btnEnviar", "Validar_Carpeta"}
            Ui.Call(frm, m)
        Next
        ' Lets queued window messages from those calls be handled before the test reads controls.
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>
    ''' Cuando se muestra la forma modal de ese tipo, hace lo que haría el usuario (una vez); un
    ''' error se guarda en Fallas y cierra la forma.
    ''' </summary>
    Public ReadOnly Fallas As New List(Of String)

    ''' <summary>
    ''' ShowDialog blocks the caller, so the timer must be started before the click that opens the
    ''' modal. Its Tick runs inside the modal's message loop. It matches only on the type's short
    ''' name and on Visible. It stops at the first match, so the action runs once. Callers dispose
    ''' the timer, usually with Using, which also stops it if the form never showed.
    ''' </summary>
    Public Function AlAbrir(tipo As String, accion As Action(Of Form)) As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' The open forms are copied to a list first, because the action may
                               ' close forms while the loop runs.
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.GetType().Name = tipo AndAlso f.Visible Then
                                       t.Stop()
                                       Try
                                           accion(f)
                                       Catch ex As Exception
                                           Fallas.Add(tipo & ": " & ex.ToString())
                                           ' Closing the form lets ShowDialog return, so the test
                                           ' goes on and then fails on the entry in Fallas instead
                                           ' of hanging.
                                           f.Close()
                                       End Try
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Public Function Texto(frm As Object, nombre As String) As String
        ' Throws InvalidCastException when the member found by that name is not a Control.
        Return DirectCast(Ui.Field(frm, nombre), Control).Text
    End Function

    Public Sub Pon(frm As Object, nombre As String, valor As String)
        DirectCast(Ui.Field(frm, nombre), Control).Text = valor
        ' Lets messages posted by the Text change be handled before the next step.
        Application.DoEvents()
    End Sub

    ''' <summary>Las direcciones del grid de destinatarios de chkUno.</summary>
    Public Function Destinatarios(frm As MelleZo.chkUno) As List(Of String)
        Dim grd = DirectCast(Ui.Field(frm, "grdCdx"), DataGrid)
        ' Addresses come from the aEma column, trimmed, in the order of the DataView. A NULL value
        ' comes out as an empty string.
        Return DirectCast(grd.DataSource, DataView).Cast(Of DataRowView)().Select(Function(r) r("aEma").ToString().Trim()).ToList()
    End Function
End Module
