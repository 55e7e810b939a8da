''' <summary>
''' Polls a SQL Server instance on a timer and lists the sessions attached to one database whose
''' name is built from three text boxes. Button1 toggles polling, and bolStatus records whether the
''' timer runs. Each tick calls revisarUsuarios, which opens the shared connection, reads
''' master..sysprocesses, appends host and command per session to lbxUsr, and updates the counters.
''' Any exception stops polling, and lbxUsr keeps growing across ticks until btnLimpiar or a restart
''' clears it.
''' </summary>
Public Class Form1
    Dim strCnn As New SqlClient.SqlConnection
    Dim cmdUsr As SqlClient.SqlCommand
    Dim darUsr As SqlClient.SqlDataReader
    Dim bolStatus As Boolean = False
    Dim intUsr As Integer
    Dim intCnx As Integer
    Dim strServSql As String
    Dim strBd As String
    Dim strLic As String
    Dim strAno As String
    Dim strUsuarios As String
    Dim strNum0, strNum2, strNum3, strNum1 As String


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intCnx = 0
        lblCnx.Text = intCnx.ToString
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' bolStatus true means polling is active, so this branch stops it; the else branch resets
        ' the counter and list before starting.
        If bolStatus = True Then
            Button1.Text = "Iniciar"
            Timer1.Stop()
            bolStatus = False
            lblUsers.Text = ""
        Else
            Button1.Text = "Detener"
            intCnx = 0
            lblCnx.Text = intCnx.ToString
            lbxUsr.Items.Clear()
            Timer1.Start()
            bolStatus = True
        End If
    End Sub

    Private Sub revisarUsuarios()


        strServSql = txtServSql.Text.Trim
        strBd = txbBD.Text.Trim
        strLic = txbLic.Text.Trim
        strAno = txbYr.Text.Trim
        intUsr = 0

        Dim cnx As String = "Data Source=" & strServSql & ";User ID=sa;Password=<password>;Initial Catalog=master"
        Try
            strCnn.ConnectionString = cnx
            strCnn.Open()

            strUsuarios = "select spid, loginame, hostname, cmd from master..sysprocesses " & _
                          "where db_name(dbid)=@bd"

            cmdUsr = New SqlClient.SqlCommand(strUsuarios, strCnn)
            ' The name is BD followed by the database, license and year fields joined by
            ' underscores; inputs 01, 5 and 2020 give BD01_5_2020, matched against db_name(dbid)
            ' for each process.
            cmdUsr.Parameters.AddWithValue("@bd", "BD" & strBd & "_" & strLic & "_" & strAno)
            darUsr = cmdUsr.ExecuteReader
            If darUsr.HasRows Then
                lbxUsr.BeginUpdate()
                Do While darUsr.Read

                    intUsr = intUsr + 1
                    strNum0 = darUsr.Item(0).ToString.Trim
                    strNum1 = darUsr.Item(1).ToString.Trim
                    strNum2 = darUsr.Item(2).ToString.Trim
                    strNum3 = darUsr.Item(3).ToString.Trim

                    lbxUsr.Items.Add(strNum2 & "  " & strNum3)


                Loop

                ' intCnx counts ticks that found at least one session, not individual sessions.
                intCnx = intCnx + 1
                lblCnx.Text = intCnx.ToString
                lblUsers.ForeColor = Color.Red
                lblUsers.Text = intUsr.ToString
                lbxUsr.EndUpdate()
            Else
                lblUsers.ForeColor = Color.Black
                intUsr = 0
                lblUsers.Text = intUsr.ToString
            End If

        Catch ex As Exception
            Button1.Text = "Iniciar"
            Timer1.Stop()
            bolStatus = False
            lblUsers.Text = ""
            MsgBox(ex.Message)
        End Try

        ' Runs after both success and a caught exception, so the connection is closed on either
        ' path.
        strCnn.Close()
        strCnn.Dispose()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        revisarUsuarios()
    End Sub

    Private Sub btnLimpiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click
        lbxUsr.Items.Clear()
    End Sub
End Class
