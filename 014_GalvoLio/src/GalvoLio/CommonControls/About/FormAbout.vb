Namespace GalvoLio.CommonControls.About
''' <summary>
''' The about box of a package: its name, version and language, the component and a description.
''' </summary>
Friend Class FormAbout
    Inherits Form

    ''' <summary>
    ''' The bold font is built from the system default font, so the product name keeps the default
    ''' face and size.
    ''' </summary>
    Friend WithEvents LabelProduct As New Label With {.AutoSize = True, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)}
    Friend WithEvents LabelVersion As New Label With {.AutoSize = True}
    Friend WithEvents LabelComponent As New Label With {.AutoSize = True}
    ''' <summary>
    ''' With AutoSize on, a maximum width of 400 and height 0 make the label wrap long descriptions
    ''' at 400 pixels and grow downward without a height limit.
    ''' </summary>
    Friend WithEvents LabelDescription As New Label With {.AutoSize = True, .MaximumSize = New Size(400, 0)}
    ''' <summary>
    ''' Because the button's DialogResult is OK, clicking it closes the modal dialog without any
    ''' click handler.
    ''' </summary>
    Friend WithEvents ButtonOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Right}

    Public Sub New(ByVal installedPackage As Ac.Products.InstalledPackage, ByVal package As Ac.Products.Package,
                   ByVal componentId As String, ByVal description As String)
        Text = "About " & package.DisplayName
        LabelProduct.Text = package.DisplayName
        ' Gives "Version major.minor.build (language)": the major number comes from the package
        ' definition, the minor and build numbers from the package itself, and the language from
        ' the installed package.
        LabelVersion.Text = "Version " & package.Definition.VersionMajor & "." & package.VersionMinor & "." & package.VersionBuild &
                            " (" & installedPackage.Language & ")"
        LabelComponent.Text = componentId
        LabelDescription.Text = description

        ' A single-column, auto-sized table stacks the controls top to bottom in the order
        ' AddRange gives them, and the form then shrinks or grows to fit the table.
        Dim layout As New TableLayoutPanel With {.AutoSize = True, .ColumnCount = 1, .Padding = New Padding(10)}
        layout.Controls.AddRange({LabelProduct, LabelVersion, LabelComponent, LabelDescription, ButtonOK})
        Controls.Add(layout)
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        ' With the same button as both accept and cancel button, Enter and Esc each close the
        ' dialog.
        AcceptButton = ButtonOK
        CancelButton = ButtonOK
    End Sub

    Public Shared Sub ShowAboutInfo(ByVal installedPackage As Ac.Products.InstalledPackage, ByVal package As Ac.Products.Package,
                                    ByVal componentId As String, ByVal description As String)
        ' ShowDialog blocks until the form closes, and the Using block then disposes the form.
        Using form As New FormAbout(installedPackage, package, componentId, description)
            form.ShowDialog()
        End Using
    End Sub

End Class
End Namespace
