Imports System.Drawing
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace GalvoLio.Revit.Extentions.Common.Controls
    Public Module MyGUI

        ''' <summary>
        ''' Centres the form on the mouse pointer, kept inside the screen's working area.
        ''' </summary>
        <Extension()>
        Public Sub SetFormLocationByMouse(ByVal form As Form)
            ' Uses the working area of the screen under the pointer, so taskbars are left out and
            ' the form opens on the pointer's monitor.
            Dim area As Rectangle = Screen.FromPoint(Cursor.Position).WorkingArea
            ' Min holds the right edge inside the area, then Max holds the left edge, which wins
            ' if the form is wider than the area. Example: area 0–1920, width 400, pointer at 1800
            ' gives Min(1600, 1520) = 1520.
            Dim x As Integer = Math.Max(area.Left, Math.Min(Cursor.Position.X - form.Width \ 2, area.Right - form.Width))
            Dim y As Integer = Math.Max(area.Top, Math.Min(Cursor.Position.Y - form.Height \ 2, area.Bottom - form.Height))
            ' Manual start position is needed, or the form would ignore Location when shown.
            form.StartPosition = FormStartPosition.Manual
            form.Location = New Point(x, y)
        End Sub

    End Module
End Namespace
