Imports System.Reflection
Imports PendriveReminder

''' <summary>
''' Starts the program's forms in the test runner as the program starts them, from the stand-in
''' stick "/:" that tests/run.sh runs the runner from, and answers the modal boxes they open.
''' </summary>
Module Program
    Public ReadOnly Root As String = PendriveReminder.My.MyProject.Application.Info.DirectoryPath

    ''' <summary>Module state of a fresh start; then Form1 is shown, which runs Form1_Load.</summary>
    Public Function StartForm1() As Form1
        ' The last run's forms are left hidden and stopped, not disposed: Mono may still have
        ' window events queued for them.
        Dim last = PendriveReminder.My.MyProject.Forms.m_Form1
        If last IsNot Nothing Then
            last.Timer1.Enabled = False : last.Timer2.Enabled = False : last.Timer3.Enabled = False
            last.NotifyIcon1.Visible = False
            last.Hide()
        End If
        If PendriveReminder.My.MyProject.Forms.m_FormConfig IsNot Nothing Then PendriveReminder.My.MyProject.Forms.m_FormConfig.Hide()
        PendriveReminder.My.MyProject.Forms.m_Form1 = Nothing
        PendriveReminder.My.MyProject.Forms.m_FormConfig = Nothing
        NotificationInterval = 5 : BlockShutdown = "1" : EnableRecent = 1 : MaxAccessos = 25
        ShortcutsXML = New String(24) {} : ShortcutsGlobal = New String(24) {} : ComparaShortcutsGlobal = New String(24) {}
        ContXML = 0 : ContLNK = 0 : ContGlobal = 0 : LastDrive = Nothing
        Dim f As Form1 = PendriveReminder.My.MyProject.Forms.Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Runs action and gives each modal window it opens to answer; returns their texts.</summary>
    Public Function Answering(action As Action, answer As Action(Of Form)) As List(Of String)
        Dim texts As New List(Of String)
        Dim seen As New HashSet(Of Form)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.Modal AndAlso seen.Add(f) Then
                                           Dim boxText = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                           texts.Add(If(boxText Is Nothing, f.Text, CStr(boxText.GetValue(f))))
                                           answer(f)
                                           Exit For
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return texts
    End Function

    ''' <summary>Lets the program's timers run until condition holds or seconds pass.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), seconds As Integer) As Boolean
        Dim until = Now.AddSeconds(seconds)
        While Not condition() AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Return condition()
    End Function

    Public Function Answering(reply As DialogResult, action As Action) As List(Of String)
        Return Answering(action, Sub(f) f.DialogResult = reply)
    End Function
End Module
