' Test helpers shared by the test projects: find and press a form's controls, and answer the
' modal message boxes the programs show (their texts are kept for the tests to read).
Imports System.Reflection

Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    Private WithEvents Closer As Timer
    Public AnswerYes As Boolean = True

    ''' <summary>Shows the form as the program would and pumps its messages once.</summary>
    Public Function Open(Of T As Form)(frm As T) As T
        WatchMessages()
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Starts a program's main form as its start does, with no message kept yet; a check
    ''' that ends the program leaves the form disposed.</summary>
    Public Function Start(Of T As Form)(frm As T) As T
        Messages.Clear()
        Try
            Open(frm)
        Catch ex As ObjectDisposedException
            ' Mono's Show goes on with the form the Load has closed.
        End Try
        Return frm
    End Function

    ''' <summary>A control, menu item or component of the form by its field name.</summary>
    Public Function Field(owner As Object, name As String) As Object
        Dim t As Type = owner.GetType()
        While t IsNot Nothing
            Dim f = t.GetField("_" & name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase)
            If f Is Nothing Then f = t.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase)
            If f IsNot Nothing Then Return f.GetValue(owner)
            t = t.BaseType
        End While
        Throw New ArgumentException("No field " & name & " in " & owner.GetType().Name)
    End Function

    Public Sub Click(owner As Object, name As String)
        Dim c = Field(owner, name)
        If TypeOf c Is Button Then
            DirectCast(c, Button).PerformClick()
        ElseIf TypeOf c Is ToolStripItem Then
            DirectCast(c, ToolStripItem).PerformClick()
        Else
            c.GetType().GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {EventArgs.Empty})
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>Calls a method of the object by name, private ones too (also those of its base forms).</summary>
    Public Function [Call](owner As Object, name As String, ParamArray args() As Object) As Object
        Dim t As Type = owner.GetType()
        Dim m = t.GetMethod(name, BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase)
        While m Is Nothing AndAlso t.BaseType IsNot Nothing
            t = t.BaseType
            m = t.GetMethod(name, BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase)
        End While
        Return m.Invoke(owner, args)
    End Function

    ''' <summary>Closes every message box as soon as it shows, keeping its text.</summary>
    Public Sub WatchMessages()
        If Closer IsNot Nothing Then Return
        Closer = New Timer With {.Interval = 50}
        Closer.Start()
    End Sub

    Private Sub Closer_Tick(sender As Object, e As EventArgs) Handles Closer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.GetType().Name.Contains("MessageBox") Then
                Dim text = String.Join(" ", Texts(f))
                SyncLock Messages
                    Messages.Add(f.Text & ": " & text)
                End SyncLock
                f.DialogResult = If(AnswerYes, DialogResult.Yes, DialogResult.No)
                f.Close()
            End If
        Next
    End Sub

    Private Function Texts(c As Control) As IEnumerable(Of String)
        Dim l As New List(Of String)
        Dim mt = c.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        If mt IsNot Nothing Then l.Add(CStr(mt.GetValue(c)))
        For Each ch As Control In c.Controls
            If ch.Text <> "" Then l.Add(ch.Text)
        Next
        Return l
    End Function
End Module
