' Windows Forms helpers for numeric text boxes, image combo boxes and saving form state. Format
' rounds and pads numbers, and GetNumber and CheckNumber use it to rewrite the text box with the
' rounded value. ComboBoxInit stores each combo's ImageList in a shared dictionary keyed by the
' combo's Name, so it must run before ComboBoxDrawItem draws that combo. ControlsSerialize and
' ControlsDeSerialize walk a control tree and copy values to and from one name-keyed dictionary.
' CheckNumber keeps a second shared dictionary of each text box's last non-error background, so
' clearing an error restores the earlier colour.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Tallenex.Revit.Libs
    Friend Class MyGUI

        'gestione immagini con combobox - inizio
        Private Shared imageLists As Dictionary(Of String, ImageList)

        ''' <summary>
        ''' Input that Double.TryParse rejects becomes 0, so Format("abc", 2) gives zero with two
        ''' decimals; FormatNumber forces a leading zero and turns off digit grouping.
        ''' </summary>
        Public Shared Function Format(ByVal num As Object, ByVal digitsAfterDecimal As Integer) As String
            Dim result As Double = 0.0
            Double.TryParse(num, result)
            Return FormatNumber(result, digitsAfterDecimal, TriState.True, TriState.UseDefault, TriState.False)
        End Function

        ''' <summary>
        ''' Zero-pads to a fixed width, keeping the sign in front: Format(-3.5, 3, 2) gives "-3.50",
        ''' the sign is removed, "3.50" is padded to 3+2+1=6 characters as "003.50", and the result
        ''' is "-003.50". The +1 counts the decimal separator. PadLeft never truncates, so longer
        ''' numbers stay whole.
        ''' </summary>
        Public Shared Function Format(ByVal num As Object, ByVal digitsBeforeDecimal As Integer, ByVal digitsAfterDecimal As Integer) As String
            Dim Result As String = Format(num, digitsAfterDecimal)
            Dim sign As String = ""
            If Result.StartsWith("-") Then sign = "-" : Result = Result.Substring(1)

            If digitsAfterDecimal > 0 Then
                Result = Result.PadLeft(digitsBeforeDecimal + digitsAfterDecimal + 1, "0")
            Else
                Result = Result.PadLeft(digitsBeforeDecimal, "0")
            End If

            Return sign & Result
        End Function

        ''' <summary>
        ''' Commas become dots before the IsNumeric test. A numeric value is rounded, formatted and
        ''' written back into the box. Non-numeric text returns 0 and leaves the box unchanged.
        ''' </summary>
        Public Shared Function GetNumber(ByRef tb As TextBox, ByVal digitsAfterDecimal As Integer) As Double
            Dim value As String

            'converto oggetto
            value = tb.Text
            'controllo valore immesso in campo
            value = value.Replace(",", ".")
            'numerici solo int e double
            If IsNumeric(value) Then

                'else le lascio per successiva gestione
                value = Math.Round(CDbl(value), digitsAfterDecimal)
                'formatto con numero di cifre decimali
                value = Format(value, digitsAfterDecimal)
                'aggiorno il contenuto del tb
                tb.Text = ""
                tb.Text = value
                ' value holds the formatted string, and it is implicitly converted to Double on
                ' return.
                Return value
            Else
                Return 0
            End If
        End Function

        'inizializzazione combobox-image-text
        Public Shared Sub ComboBoxInit(ByRef combo As ComboBox, _
                                      ByRef images As ImageList, _
                                      Optional ByRef texts As Hashtable = Nothing, _
                                      Optional ByVal addnumbers As Boolean = False)
            'inizializzo dizionario combo-image
            If imageLists Is Nothing Then imageLists = New Dictionary(Of String, ImageList)
            'aggiungo coppia
            imageLists(combo.Name) = images
            'svuoto combo
            combo.Items.Clear()
            ' Each call replaces the combo's items and overwrites any image list stored under the
            ' same Name, so two combos sharing a Name share one entry.
            combo.Text = ""
            'aggiungo items in combo
            If Not texts Is Nothing Then
                ' The Hashtable is read by integer keys 0 to Count-1, so texts must be keyed by
                ' position. Line breaks inside a text are removed so each item stays on one line.
                For i As Integer = 0 To texts.Count - 1
                    Dim text As String = Join(Split(texts(i), Environment.NewLine, True), "")
                    combo.Items.Add(text)
                Next
            End If
            'aggiungo items in combo
            For j As Integer = 1 To (images.Images.Count - combo.Items.Count)
                ' Adds filler items until there is one item per image: 5 images and 2 texts add
                ' "1","2","3" when addnumbers is True, or three empty strings otherwise. If the
                ' texts outnumber the images, nothing is added.
                If addnumbers = True Then combo.Items.Add(j.ToString) Else combo.Items.Add("")
            Next
            combo.Refresh()
        End Sub

        ''' <summary>
        ''' Draws one item as its image followed by its text. The image is looked up by the item's
        ''' index, so the item order must match the ImageList.
        ''' </summary>
        Public Shared Sub ComboBoxDrawItem(ByRef combo As ComboBox, _
                                           ByRef e As DrawItemEventArgs)
            ' Index is -1 when there is no item to paint, for example with an empty selection.
            If e.Index < 0 Then Return
            'recupero dizionario combo-image
            Dim images As ImageList = imageLists(combo.Name)
            'recupero testo
            Dim text As String = combo.Items(e.Index)
            'recupero grafico
            Dim g As Graphics = e.Graphics
            'calcolo brush
            Dim brushText As New SolidBrush(Color.FromArgb(200, 0, 0))
            Dim brushBackground As New SolidBrush(Color.White)
            Dim itemImage As Image = images.Images(e.Index)
            'disegno impostazioni
            If combo.DrawMode = DrawMode.OwnerDrawFixed Then
                ' The item height is the taller of the image and the text, plus 10 percent: a
                ' 16-pixel image and 13-pixel text give 17.6, and ItemHeight stores this as 18.
                Dim height As Single = Math.Max(itemImage.Height, _
                                                        e.Graphics.MeasureString(text, combo.Font).Height) * 1.1
                combo.ItemHeight = height
            End If
            'disegno item selezionato
            If (e.State And DrawItemState.Focus) = DrawItemState.Focus Then
                ' The focused item swaps the colours, with a red fill and white text; other items
                ' get a white fill and red text.
                g.FillRectangle(brushText, e.Bounds)
                ' The image sits 3 pixels from the left and is centred vertically by integer
                ' division: bounds 18 high with a 16-pixel image give an offset of 1. The text
                ' starts 5 pixels after the image.
                g.DrawImage(itemImage, 3, e.Bounds.Top + CInt((e.Bounds.Height - itemImage.Height) \ 2))
                g.DrawString(text, combo.Font, brushBackground, e.Bounds.Left + itemImage.Width + 5, e.Bounds.Top)
            Else
                g.FillRectangle(brushBackground, e.Bounds)
                g.DrawImage(itemImage, 3, e.Bounds.Top + CInt((e.Bounds.Height - itemImage.Height) \ 2))
                g.DrawString(text, combo.Font, brushText, e.Bounds.Left + itemImage.Width + 5, e.Bounds.Top)
            End If
            'rilascio risorse
            brushText.Dispose()
            brushBackground.Dispose()
            itemImage.Dispose()
            brushText = Nothing
            brushBackground = Nothing
            'gestione immagini con combobox - fine
        End Sub

        'serialize controls
        Public Shared Sub ControlsSerialize(ByRef host As Control, ByRef control_data As Dictionary(Of String, Object))
            ' Stores text for text boxes, Checked for radio buttons and check boxes, and
            ' SelectedIndex for combos, keyed by control Name. A later control with the same Name
            ' overwrites an earlier one.
            For Each c As Control In host.Controls
                If TypeOf (c) Is TextBox Then
                    Dim textbox As TextBox = DirectCast(c, TextBox)
                    control_data(textbox.Name) = textbox.Text
                ElseIf TypeOf (c) Is RadioButton Then
                    Dim radiobutton As RadioButton = DirectCast(c, RadioButton)
                    control_data(radiobutton.Name) = radiobutton.Checked
                ElseIf TypeOf (c) Is ComboBox Then
                    Dim combobox As ComboBox = DirectCast(c, ComboBox)
                    control_data(combobox.Name) = combobox.SelectedIndex
                ElseIf TypeOf (c) Is CheckBox Then
                    Dim checkbox As CheckBox = DirectCast(c, CheckBox)
                    control_data(checkbox.Name) = checkbox.Checked
                End If
                ' Recursing into every child also reaches controls inside panels and group boxes,
                ' depth first.
                ControlsSerialize(c, control_data)
            Next
        End Sub

        'deserialize controls
        Public Shared Sub ControlsDeSerialize(ByRef host As Control, ByVal control_data As Dictionary(Of String, Object))
            ' Only names present in the dictionary are applied, so controls missing from it keep
            ' their current values. Values are converted implicitly from Object to each property's
            ' type.
            For Each c As Control In host.Controls
                If TypeOf (c) Is TextBox Then
                    Dim textbox As TextBox = DirectCast(c, TextBox)
                    If control_data.ContainsKey(textbox.Name) Then
                        textbox.Text = control_data(textbox.Name)
                    End If
                ElseIf TypeOf (c) Is RadioButton Then
                    Dim radiobutton As RadioButton = DirectCast(c, RadioButton)
                    If control_data.ContainsKey(radiobutton.Name) Then
                        radiobutton.Checked = control_data(radiobutton.Name)
                    End If
                ElseIf TypeOf (c) Is ComboBox Then
                    Dim combobox As ComboBox = DirectCast(c, ComboBox)
                    If control_data.ContainsKey(combobox.Name) Then
                        ' Setting SelectedIndex raises the combo's change events; an index of -1
                        ' clears the selection.
                        combobox.SelectedIndex = control_data(combobox.Name)
                    End If
                ElseIf TypeOf (c) Is CheckBox Then
                    Dim checkbox As CheckBox = DirectCast(c, CheckBox)
                    If control_data.ContainsKey(checkbox.Name) Then
                        checkbox.Checked = control_data(checkbox.Name)
                    End If
                End If
                ControlsDeSerialize(c, control_data)
            Next
        End Sub

        ''' <summary>
        ''' Pairs the ReadOnly flag with the matching system background so read-only boxes look
        ''' disabled.
        ''' </summary>
        Public Shared Sub ReadOnlyField(ByRef ctrl As TextBox, ByVal IsReadOnly As Boolean)
            If IsReadOnly Then
                ctrl.BackColor = SystemColors.Control
            Else
                ctrl.BackColor = SystemColors.Window
            End If
            ctrl.ReadOnly = IsReadOnly
        End Sub

        ''' <summary>
        ''' Keyed by "ParentName : TextBoxName" and holds each box's last background that is not an
        ''' error colour.
        ''' </summary>
        Private Shared lastBgColors As Dictionary(Of String, Color)

        ''' <summary>
        ''' Returns True only when the text is numeric and, after rounding, within min to max
        ''' inclusive. raiseError True colours the box, shows a message and focuses it; UseDefault
        ''' only colours it; False restores the stored background.
        ''' </summary>
        Public Shared Function CheckNumber(ByRef tb As TextBox, ByVal min As Double, ByVal max As Double, ByVal raiseError As TriState, ByVal digitsAfterDecimal As Integer) As Boolean

            'verifico collezione colori di background
            If lastBgColors Is Nothing Then lastBgColors = New Dictionary(Of String, Color)

            'colore sfondo standard
            Dim default_background_color As Color = SystemColors.Window
            'applico colore errore
            Dim error_background_color As Color
            ' Read-only boxes get the lighter LightCoral as their error colour.
            If tb.ReadOnly = True Then
                error_background_color = Color.LightCoral
            Else
                error_background_color = Color.Red
            End If

            Dim value As String

            'converto oggetto
            value = tb.Text
            'controllo valore immesso in campo
            value = value.Replace(",", ".")

            ' se il colore corrente non è un colore di errore lo memorizzo
            If tb.BackColor <> Color.Red _
                And tb.BackColor <> Color.LightCoral _
                And tb.BackColor <> Color.Yellow Then
                ' The current colour is stored only when it is not Red, LightCoral or Yellow. The
                ' lookup that follows depends on an earlier call having stored an entry while the
                ' box had a normal colour, and it needs a non-null Parent.
                lastBgColors(CType(tb.Parent, Control).Name _
                            & " : " _
                            & tb.Name) = tb.BackColor
            End If


            'recupera il colore di background
            default_background_color = CType(lastBgColors(CType(tb.Parent, Control).Name _
                            & " : " _
                            & tb.Name), Color)

            ' numerici solo int e double
            If Not IsNumeric(value) Then
                'messaggio di errore
                If (raiseError = TriState.UseDefault Or raiseError = TriState.True) Then

                    'visualizzo imposto campo text background color red
                    tb.BackColor = error_background_color

                Else : tb.BackColor = default_background_color
                End If
                ' Only True shows the localised message; UseDefault marks the box silently.
                If raiseError = TriState.True Then
                    Tallenex.Mui.MuiMessageBox.ShowError(
                        "MyGui_Error_CheckNumberNumericValue",
                        "Enter numeric value.",
                        Nothing,
                        "GalvoLio.Revit.Rafter.Libs",
                        False)
                    'imposto focus
                    tb.Focus()
                End If
                Return False
            Else
                'se numerico...

                'else le lascio per successiva gestione
                value = Math.Round(CDbl(value), digitsAfterDecimal)
                'formatto con numero di cifre decimali
                value = Format(value, digitsAfterDecimal)
                'aggiorno il contenuto del tb
                tb.Text = ""
                tb.Text = value

                'casting double
                Dim val As Double

                ' The check uses the rounded text: "12,345" with 2 decimals becomes 12.35, so a
                ' max of 12.3 fails.
                val = CDbl(value)
                If val < min Or val > max Then
                    'messaggio di errore
                    If (raiseError = TriState.UseDefault Or raiseError = TriState.True) Then
                        'visualizzo imposto campo text background color red
                        tb.BackColor = error_background_color
                    Else : tb.BackColor = default_background_color
                    End If
                    If raiseError = TriState.True Then
                        ' The limits in the message are formatted with three decimals.
                        Tallenex.Mui.MuiMessageBox.ShowErrorFormatted(
                                    "MyGui_Error_CheckNumberLimits",
                                    New String() {Format(min, 3), Format(max, 3)},
                                    "Value must be between {0} and {1}.",
                                    Nothing,
                                    "GalvoLio.Revit.Rafter.Libs",
                                    False)
                        'imposto focus
                        tb.Focus()
                    End If
                    Return False
                Else
                    'imposto colore di default
                    tb.BackColor = default_background_color
                    ' Success restores the remembered background and clears any earlier error
                    ' colour.
                    Return True
                End If
            End If

        End Function

    End Class


End Namespace
