' Creates the strCarp folder when ExisteCarpeta is false, and declares two records holding one
' fixed-length line each, of 512 and 256 characters.
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports ZipForge
Imports System.ServiceProcess
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Management
Partial Public Class frmMan_InstVta
    Inherits System.Windows.Forms.Form

    Private Sub Graba_Carp()
        If Not ExisteCarpeta Then
            ' Any error from MkDir is caught and ignored, so callers get no sign of failure.
            Try
                MkDir(strCarp)
            Catch ex As Exception
            End Try
        End If
    End Sub

#Region " Bloques de Memo "
    Public Structure POSB
        <VBFixedString(512)> Public Linea As String
    End Structure
    Public Structure POSB2
        <VBFixedString(256)> Public Linea2 As String
    End Structure

#End Region

End Class
