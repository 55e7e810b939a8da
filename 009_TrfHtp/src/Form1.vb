' Downloads one file by running wget hidden, with the server, folders, file name and window title
' read from five record files in a documents folder. Load reads those settings, deletes any old
' local copy, starts wget and two background threads that read its output and error streams. Each
' line goes to the UI thread through Invoke, with the shared field m_TextToAdd carrying the text.
' When the output stream ends, the form closes and its Closing handler ends the process if it is
' still running.
Imports System.Diagnostics
Imports System.IO
Imports System.Globalization
Imports System.Text
Imports System.Threading

Public Class Form1
    Private m_Process As Process
    Private m_OutputThread As Thread
    Private m_ErrorThread As Thread
    Private m_TextToAdd As String
    Dim strPF, strPathWget, strPath As String
    ''' <summary>
    ''' Takes the first two characters of the current directory, so "D:\Apps" gives "D:" plus the
    ''' docs folder.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir, 1, 2) & "\ContosoDocs\"
    Dim strArch, strTem As String
    Dim strRegTem As RegistroTem = Nothing

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(My.Forms.Form1)
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' On AMD64 the 32-bit Program Files folder is used for the wget path; any other
        ' architecture uses the plain one.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)") _
            Else strPF = System.Environment.GetEnvironmentVariable("programfiles")

        strPathWget = strPF & "\Utilerias Contoso\Utilerias de Base de Datos SQL\wget.exe"


        Cursor.Current = Cursors.WaitCursor

        ' Leer_Temp must run first because it fills every module value used below. The process
        ' gets no WorkingDirectory, so it inherits the folder set by ChDir and wget saves there.
        Leer_Temp()
        Me.Text = modTitHtp
        ChDir(modPathCarpPcHtp)
        Try
            ' Kill throws when the file is missing, and that is ignored. Deleting the old copy
            ' stops wget from saving a numbered copy beside it.
            Kill(modPathCarpPcHtp & modArchHtp)
        Catch ex As Exception
        End Try


        m_Process = New Process()

        With m_Process.StartInfo
            .FileName = strPathWget
            ' The URL is server plus folder plus file name. Quotes are stripped so they can't end
            ' the quoted argument early, and -t 1 limits wget to one try.
            .Arguments = "-t 1 """ & (modPathSvrSieSqlHtp & modPathCarpSvrSieHtp & modArchHtp).Replace("""", "") & """"
            ' Redirecting the streams requires UseShellExecute to be False.
            .UseShellExecute = False
            .CreateNoWindow = True
            .RedirectStandardOutput = True
            .RedirectStandardError = True
            .RedirectStandardInput = True
        End With

        m_Process.Start()

        ' Create our two stream threads
        m_OutputThread = New Thread(AddressOf StreamOutput)
        m_OutputThread.IsBackground = True
        m_OutputThread.Start()

        m_ErrorThread = New Thread(AddressOf StreamError)
        m_ErrorThread.IsBackground = True
        m_ErrorThread.Start()
    End Sub

    Private Sub StreamInput(ByVal Text As String)
        m_Process.StandardInput.WriteLine(Text)
        m_Process.StandardInput.Flush()
    End Sub

    Private Function ConvertFromOem(ByVal Text As String) As String
        Return System.Text.Encoding.GetEncoding( _
             System.Globalization.CultureInfo.InstalledUICulture _
                .TextInfo.OEMCodePage).GetString( _
                System.Text.Encoding.Default.GetBytes(Text))
    End Function

    Private Sub StreamOutput()
        Dim Line As String = m_Process.StandardOutput.ReadLine()

        Try
            ' This loop ends only when ReadLine returns Nothing at end of stream, because
            ' Line.Length then throws and the Catch runs.
            While Line.Length >= 0
                If Line.Length > 0 Then
                    AddText(ConvertFromOem(Line))
                End If
                ' Read the next line
                Line = m_Process.StandardOutput.ReadLine()
            End While
        Catch
            ' wget writes its progress to the error stream: it is all shown before the form closes.
            m_ErrorThread.Join()
            AddText(String.Format("""{0}""               ", m_Process.StartInfo.FileName))
        End Try
        ' Closing the form raises MainForm_Closing.
        Close()
    End Sub

    Private Sub StreamError()
        Dim Line As String = m_Process.StandardError.ReadLine()

        Try
            While Line.Length >= 0
                If Line.Length > 0 Then
                    AddText(Line)
                End If
                Line = m_Process.StandardError.ReadLine
            End While
        Catch
            AddText(String.Format("""{0}""               ", m_Process.StartInfo.FileName))
        End Try
    End Sub

    Private Sub AddText(ByVal Text As String)
        ' Because the background thread is different than the
        ' UI thread, its references to UI controls needs to
        ' be thread - safe (see below).  We use member level
        ' data to pass the text to the TextBox
        m_TextToAdd = Text

        Try
            ' Invoke runs AddTextToTextBox on the UI thread and waits for it. Its exceptions are
            ' ignored.
            Me.Invoke(New MethodInvoker(AddressOf AddTextToTextBox))
        Catch ex As Exception
        End Try
    End Sub
    Private Sub AddTextToTextBox()
        txtConsole.AppendText(m_TextToAdd & ControlChars.CrLf)
        ' Moving the caret to the end keeps the newest line in view.
        txtConsole.SelectionStart = txtConsole.Text.Length

    End Sub

    Private Sub MainForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not m_Process.HasExited Then
            m_Process.Kill()
        End If

        m_Process.Close()
    End Sub
    Private Sub Leer_Temp()
        ChDir(strPathDocs)
        strTem = "Temp1.dat"
        Leer_strArch()
        ' Temp1 to Temp5 fill, in order, the server base, local folder, server folder, file name
        ' and window title.
        modPathSvrSieSqlHtp = strArch.Trim
        strTem = "Temp2.dat"
        Leer_strArch()
        modPathCarpPcHtp = strArch.Trim
        strTem = "Temp3.dat"
        Leer_strArch()
        modPathCarpSvrSieHtp = strArch.Trim
        strTem = "Temp4.dat"
        Leer_strArch()
        modArchHtp = strArch.Trim
        strTem = "Temp5.dat"
        Leer_strArch()
        modTitHtp = strArch.Trim
    End Sub
    Private Sub Leer_strArch()
        Try
            ' Each file is read as its first 128-byte random-access record. Fixed file number 1 is
            ' freed in Finally so the next call can reuse it. On error, strArch keeps its prior
            ' value.
            FileOpen(1, strTem, OpenMode.Random, , , 128)
            FileGet(1, strRegTem)
            strArch = strRegTem.RegTem
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(1)
        End Try

    End Sub

End Class
