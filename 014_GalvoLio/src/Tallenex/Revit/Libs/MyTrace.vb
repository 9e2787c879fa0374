Imports System.Text
Imports System.Windows.Forms

Namespace Tallenex.Revit.Libs
    ''' <summary>
    ''' The debug trace of the commands run in this session.
    ''' </summary>
    Friend Class MyTrace

        Private Shared m_lines As New StringBuilder

        Public Shared Sub WriteLine(ByVal text As String)
            m_lines.AppendLine(DateTime.Now.ToString("HH:mm:ss") & "  " & text)
        End Sub

        Public Shared Sub Clear()
            m_lines.Clear()
        End Sub

        ''' <summary>
        ''' Shows the trace in a window and returns when it is closed.
        ''' </summary>
        Public Shared Sub Show()
            Using form As New Form
                Dim box As New TextBox
                box.Multiline = True
                box.ReadOnly = True
                box.ScrollBars = ScrollBars.Both
                box.Dock = DockStyle.Fill
                box.Text = m_lines.ToString()
                form.Text = "Trace"
                form.Width = 600
                form.Height = 400
                form.Controls.Add(box)
                form.ShowDialog()
            End Using
        End Sub

    End Class
End Namespace
