' Stand-in for the host program: loads the module, asks each class with a shared AddMenuItems for its ribbon
' entries, shows them grouped by tab and group (an entry without command is a gap) and, on a click, runs the
' shared sub named by the entry's command on the class that registered it.
Imports System.Reflection
Imports Syvoza.slBase

Public Class Host
    Inherits Form

    <STAThread>
    Public Shared Sub Main()
        Application.Run(New Host)
    End Sub

    Public Sub New()
        Text = "Hôte extObberex"
        ClientSize = New Size(760, 420)
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Controls.Add(panel)
        Dim tips As New ToolTip
        Dim groups As New Dictionary(Of String, FlowLayoutPanel)
        For Each cls In Assembly.Load("extObberex").GetTypes().Where(Function(t) t.GetMethod("AddMenuItems", BindingFlags.Public Or BindingFlags.Static) IsNot Nothing)
            cls.GetMethod("InitModule")?.Invoke(Nothing, Nothing)
            cls.GetMethod("AddModuleAssociatedFiles")?.Invoke(Nothing, {New List(Of extDefs.cExtModuleAssociatedFile)})
            Dim entries As New List(Of extDefs.cMenuDest)
            cls.GetMethod("AddMenuItems").Invoke(Nothing, {entries})
            For Each entry In entries
                Dim key = entry.tab & " / " & entry.group
                If Not groups.ContainsKey(key) Then
                    Dim box As New GroupBox With {.Text = key, .AutoSize = True}
                    groups(key) = New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False, .Location = New Point(3, 16)}
                    box.Controls.Add(groups(key))
                    panel.Controls.Add(box)
                End If
                If entry.command Is Nothing Then
                    groups(key).Controls.Add(New Label With {.Width = 24})
                    Continue For
                End If
                Dim bt As New Button With {.Text = entry.caption, .Image = entry.image, .TextImageRelation = TextImageRelation.ImageAboveText, .Size = New Size(110, 70), .Tag = entry.command}
                tips.SetToolTip(bt, entry.tooltip)
                Dim target = cls
                AddHandler bt.Click, Sub() RunCommand(target, entry.command)
                groups(key).Controls.Add(bt)
            Next
        Next
    End Sub

    Private Sub RunCommand(ByVal cls As Type, ByVal command As String)
        Dim m = cls.GetMethod(command, BindingFlags.Public Or BindingFlags.Static)
        If m Is Nothing Then
            MessageBox.Show(String.Format("{0} est une commande de l'hôte, hors du module.", command), Text)
            Return
        End If
        Try
            m.Invoke(Nothing, Nothing)
        Catch ex As TargetInvocationException
            MessageBox.Show(ex.InnerException.ToString(), command)
        End Try
    End Sub
End Class
