' Stores sales parameters, backs up, deletes and restores a fixed group of transfer files, and
' empties a set of sales tables. Every SQL statement reaches the database through Actualiza_datos,
' which runs whatever text is in the shared field strDatos, so Grabar_parametros and Borrar_Tabla
' must set that field before calling it. Borrar_Venta in turn feeds Borrar_Tabla through strAvt.
' The file routines share the file names held in form fields: Respaldar_archivos copies them into
' a Bak subfolder of strPathTrfAvt, Borrar_archivos deletes them from mstrPathAvt, and
' Descompacta_Bk extracts most of them from the backup archive into mstrPathAvt.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Management
Partial Public Class frmMan_InstVta
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Declaraciones"

#End Region

    Private Sub Grabar_parametros()
        ' Only the date part is kept and written as eight digits, year then month then day, each
        ' zero-padded, so the time of day in the picker never reaches the table.
        strFecG = Format(dtpFecha.Value.Date, "yyyyMMdd")
        'Grabar parametros
        '-----------------------------------------------------------------
        Try
            ' Each value passes through PreparaStr before being concatenated. Only the row whose
            ' AvtPrm_Cve equals strClavePrm is changed; if no row has that key, nothing is updated
            ' and no error is raised.
            strPrm = "UPDATE AvtPrm SET AvtPrm_UltFec = " & PreparaStr(strFecG) & " " & _
            ",AvtPrm_Loc = " & PreparaStr(modNumLoc) & " " & _
            ",AvtPrm_NomLoc = " & PreparaStr(modNomLoc) & " " & _
            ",AvtPrm_Url = " & PreparaStr(modPathUrl) & " " & _
            ",AvtPrm_Iva = " & PreparaStr(modDecIvaLoc) & " " & _
            ",AvtPrm_Inc = " & PreparaStr(modIvaLoc) & " " & _
            ",AvtPrm_Iv2 = " & PreparaStr(modDecIvaPc) & " " & _
            ",AvtPrm_In2 = " & PreparaStr(modIvaPc) & _
            " WHERE AvtPrm_Cve = " & PreparaStr(strClavePrm)

            ' The adapter's UpdateCommand is only assigned here. The statement actually runs in
            ' Actualiza_datos, which builds its own command from strDatos.
            dapAvt.UpdateCommand = New SqlCommand(strPrm, cnnBDAvt)
            strDatos = strPrm
            Actualiza_datos()
            ' Actualiza_datos traps its own errors, so the beep sounds even when the update did
            ' not succeed.
            Beep()

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAvt.Dispose()
        End Try
        '-----------------------------------------------------------------
    End Sub

    Private Sub Respaldar_archivos()
        'Respaldar los archivos
        Try
            ' Each copy sits in its own Try with an empty Catch. A missing or locked file skips
            ' only that copy and the later ones still run, with no message shown.
            FileCopy(strPathTrfAvt & "\" & strOrder1, strPathTrfAvt & "\Bak\" & strOrder1)
        Catch exc As Exception
        End Try
        '-----------------------------------------------------------------
        Try
            FileCopy(strPathTrfAvt & "\" & strPosb, strPathTrfAvt & "\Bak\" & strPosb)
        Catch exc As Exception
        End Try
        '-----------------------------------------------------------------
        Try
            FileCopy(strPathTrfAvt & "\" & strPosbxxx, strPathTrfAvt & "\Bak\" & strPosbxxx)
        Catch exc As Exception
        End Try
        '-----------------------------------------------------------------
        Try
            FileCopy(strPathTrfAvt & "\" & strSales, strPathTrfAvt & "\Bak\" & strSales)
        Catch exc As Exception
        End Try
        Try
            FileCopy(strPathTrfAvt & "\" & strSalesxxx, strPathTrfAvt & "\Bak\" & strSalesxxx)
        Catch exc As Exception
        End Try
        '-----------------------------------------------------------------
        Try
            FileCopy(strPathTrfAvt & "\" & strPluToCsv, strPathTrfAvt & "\Bak\" & strPluToCsv)
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Kill is given bare file names, so the ChDir to mstrPathAvt decides which folder they are
    ''' deleted from. Each Kill is isolated, so an absent file does not stop the rest.
    ''' </summary>
    Private Sub Borrar_archivos()
        'Borrar archivos
        ChDir(mstrPathAvt)
        Try 'Borrar archivo *.rce
            Kill(strPosb)
        Catch exc As Exception
        End Try

        '-----------------------------------------------------------------
        Try 'Borrar archivo *.rce
            Kill(strPosbxxx)
        Catch exc As Exception
        End Try

        '-----------------------------------------------------------------
        Try 'Borrar archivo *.cja
            Kill(strSales)
        Catch exc As Exception
        End Try

        Try 'Borrar archivo *.cja
            Kill(strSalesxxx)
        Catch exc As Exception
        End Try

        '-----------------------------------------------------------------
        Try 'Borrar archivo *.OrdenaEnvio
            Kill(strOrder1)
        Catch exc As Exception
        End Try

        '-----------------------------------------------------------------
        Try 'Borrar archivo *.ProdToCsv
            Kill(strPluToCsv)
        Catch exc As Exception
        End Try

        '-----------------------------------------------------------------
        Try 'Borrar archivo *.bk
            ' The backup archive is deleted as well, so Descompacta_Bk has nothing to open
            ' afterwards in mstrPathAvt.
            Kill(strBKmmddaaaa)
        Catch exc As Exception
        End Try

        '-----------------------------------------------------------------
        Try 'Borrar archivos *.zip
            ' Chr(42) is the asterisk, so Kill receives a wildcard pattern and removes every zip
            ' file in the current folder.
            Kill(Chr(42) & "." & "zip")
        Catch exc As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Empties eighteen tables one at a time with unfiltered DELETE statements, stepping PBar1
    ''' before each of the first sixteen; the last two run without a step. Because Actualiza_datos
    ''' catches its own errors, a failure on one table shows a message and the remaining tables are
    ''' still emptied.
    ''' </summary>
    Private Sub Borrar_Venta()
        ' Borrar venta
        '---------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtCta "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtPlu "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtPlus "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtCat "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtVod "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtCli "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtCpc "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtEmp "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtTrf "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtEys "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtPlt "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtOrd "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtAnt "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtAn0 "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtAn1 "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        PBar1.PerformStep()
        strAvt = "DELETE FROM AvtAn9 "
        Borrar_Tabla()

        '-----------------------------------------------------------------
        strAvt = "DELETE FROM AvtSpl "
        Borrar_Tabla()

        strAvt = "DELETE FROM AvtOr1 "
        Borrar_Tabla()
    End Sub

    Private Sub Borrar_Tabla()
        Try
            ' Only strDatos is executed, by Actualiza_datos. The InsertCommand assignment just
            ' attaches the same text to the adapter.
            dapAvt.InsertCommand = New SqlCommand(strAvt, cnnBDAvt)
            strDatos = strAvt
            Actualiza_datos()

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAvt.Dispose()
        End Try
    End Sub

    Private Sub Actualiza_datos()
        Try
            ' The connection string is set again on every call because the Finally block disposes
            ' cnnBDAvt, and the same object is reopened on the next call.
            cnnBDAvt.ConnectionString = modstrcnnBDAvt
            cnnBDAvt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDAvt)
            ' Each statement opens and closes its own connection without a transaction. In a
            ' sequence such as Borrar_Venta's, tables emptied before a failure stay empty.
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            ' The error is read from the Err object and not rethrown, so callers never learn that
            ' the statement failed.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDAvt.Close()                 'Cerrar conexion
            cnnBDAvt.Dispose()               'Liberar recursos
        End Try
    End Sub

    Private Sub Descompacta_Bk()
        'Descompacta BK
        ChDir(mstrPathAvt)
        Try
            ' The archive is opened from mstrPathAvt, and BaseDir points at the same folder, so
            ' extracted files land where Borrar_archivos later deletes them by name.
            strZip = mstrPathAvt & "\" & strBKmmddaaaa
            ZipForge1.FileName = strZip
            ZipForge1.OpenArchive(IO.FileMode.Open)
            ZipForge1.BaseDir = mstrPathAvt
            ' Five names are extracted; strPluToCsv, which Respaldar_archivos backs up, is not
            ' restored from the archive.
            ZipForge1.ExtractFiles(strOrder1)

            '-----------------------------------------------------------------
            ZipForge1.ExtractFiles(strPosb)

            '-----------------------------------------------------------------
            ZipForge1.ExtractFiles(strPosbxxx)

            '.............................................
            ZipForge1.ExtractFiles(strSales)
            ZipForge1.ExtractFiles(strSalesxxx)

        Catch exc As Exception
        Finally
            ' CloseArchive runs even after a failed open or extract. The empty Catch lets any
            ' error, including a missing archive, pass without notice.
            ZipForge1.CloseArchive()
        End Try

    End Sub

End Class
