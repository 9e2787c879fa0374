Namespace Tallenex.Mui.Forms

    ''' <summary>
    ''' Placed inside an auto-sized group box: it takes the group box caption and draws nothing,
    ''' so the group box stays at least as wide as its (translated) caption.
    ''' </summary>
    Friend Class MuiGroupBoxWrapper
        Inherits Label

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            Text = Parent.Text
            AddHandler Parent.TextChanged, AddressOf Parent_TextChanged
        End Sub

        Private Sub Parent_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            Text = Parent.Text
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
        End Sub

    End Class

End Namespace
