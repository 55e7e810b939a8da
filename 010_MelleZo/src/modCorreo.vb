Option Strict Off
Option Explicit On

''' <summary>
''' Variables globales del Sistema de Correo Electrónico que no declara Module1 (011_IxvoRix, ligado
''' al proyecto): conexiones, logos, claves que regresan las consultas, reportes y servidor SMTP.
''' </summary>
Module modCorreo

    'Conexiones (el nombre de cada base lleva licencia y año)
    Public modstrBDOpe As String
    Public modstrcnnBDOpe As String
    Public modstrBDNom As String
    Public modstrcnnBDNom As String
    Public modstrBDCsd As String
    Public modstrcnnBDCsd As String

    'Logos
    Public modLogoChico As String
    Public modLogoGrande As String
    Public modLogoSolo As String
    Public modLogoSierra As String
    Public modSierraNet As String

    'Claves que regresan las formas de consulta
    Public modClaveCli As String
    Public modClavePrv As String
    Public modClaveOtr As String
    Public modClaveSoc As String
    Public modClaveEmp As String
    Public modClaveZon As String
    Public modClaveIns As String

    'Reportes
    Public modRep As Integer
    Public modStaRep As Integer
    Public modStaRei As String
    Public modFiltro As String
    Public modGpo As String
    Public modNomGpo As String
    Public mDatTab As DataTable

    'Servidor de correo saliente (OpePrm columnas 94 a 102)
    Public mSvrSmtp As String
    Public mCveSmtp As String
    Public mSegSmtp As String
    Public mPtoSmtp As String
    Public mDeEmi As String
    Public mPswEmi As String
    Public mAsuEmi As String
    Public mMsgEmi As String
    Public mCopia As String
    Public mFeRutSel As String

    ''' <summary>
    ''' Ejecuta strSql con sus parámetros en la base de strCnn; así graban y borran las altas de
    ''' grupos, agrupaciones, empleados y el servidor de correo. Un error se avisa y no sigue.
    ''' </summary>
    Public Sub Actualiza_datos(ByVal strCnn As String, ByVal strSql As String, ByVal ParamArray parParametros() As SqlClient.SqlParameter)
        Dim cnnDatos As New SqlClient.SqlConnection
        Dim cmdDatos As New SqlClient.SqlCommand
        Try
            cnnDatos.ConnectionString = strCnn
            cnnDatos.Open()
            cmdDatos = New SqlClient.SqlCommand(strSql, cnnDatos)
            cmdDatos.Parameters.AddRange(parParametros)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnDatos.Close()
            cnnDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Valor de un parámetro: NULL si el texto está vacío, si no el texto sin blancos a los lados.
    ''' (Las formas que tienen su propio PreparaStr usan el suyo.)
    ''' </summary>
    Public Function PreparaStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' Lo que Grabar de las altas con grupo revisa: True, con el aviso en la caja, cuando txtGpo
    ''' trae una clave que Leer_Gpo no halló; una caja vacía no lleva grupo y pasa.
    ''' </summary>
    Public Function GrupoNoExiste(ByVal txtGpo As TextBox, ByVal bolExisteGpo As Boolean, ByVal ErrorProv As ErrorProvider) As Boolean
        If txtGpo.Text.Trim = "" Or bolExisteGpo Then Return False
        Beep()
        ErrorProv.SetError(txtGpo, "No Existe el grupo")
        txtGpo.Focus()
        Return True
    End Function

End Module
