' Two combo boxes that flag a missing selection. GuiComboBox colors its background red, or light
' coral when disabled, whenever nothing is selected, and reports validity from GuiCheck. GuiCheck
' runs again on creation, selection, enabled and visible changes, on GuiRefresh and when
' GuiIgnoreReadOnly is set. GuiComboImageBox builds on it and, when owner drawn, paints one image
' per item from GuiImageList. That property must be set before GuiInit or any drawing, because
' both read it without a check.
Imports System.ComponentModel

Namespace Tallenex.Gui.Forms
    ''' <summary>
    ''' Combobox with Gui properties.
    ''' </summary>
    Friend Class GuiComboBox
        Inherits ComboBox
        Implements GuiControlInterface

        '
        '   Standard attributes
        '
        Private Const m_GuiIgnoreReadOnly_Default As Boolean = False
        ''' <summary>
        ''' Ignore control when EditableState.ReadOnly.
        ''' </summary>
        <DefaultValue(m_GuiIgnoreReadOnly_Default)>
        Public Property GuiIgnoreReadOnly() As Boolean
            Get
                Return m_GuiIgnoreReadOnly
            End Get
            Set(ByVal value As Boolean)
                m_GuiIgnoreReadOnly = value
                ' Re-running the check here makes the background follow the new flag at once,
                ' without waiting for a selection or state change.
                GuiCheck()
            End Set
        End Property
        Private m_GuiIgnoreReadOnly As Boolean = m_GuiIgnoreReadOnly_Default

        Private m_GuiErrorColor As Color = Color.Red
        Private m_GuiErrorColorDisabled As Color = Color.LightCoral
        '
        '   Form Procedures
        '

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            ' Checking once the control is created makes a box that starts with no selection show
            ' the error color straight away.
            GuiCheck()
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            GuiCheck()
        End Sub

        Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
            MyBase.OnEnabledChanged(e)
            GuiCheck()
        End Sub

        Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
            MyBase.OnVisibleChanged(e)
            GuiCheck()
        End Sub
        '
        '   Public Procedures
        '   
        ''' <summary>
        ''' Check control and refresh.
        ''' </summary>
        Public Sub GuiRefresh() Implements GuiControlInterface.GuiRefresh
            GuiCheck()
        End Sub

        ''' <summary>
        ''' Check control.
        ''' Return False when value is wrong.
        ''' </summary>
        ''' <param name="showError">When True than show error window before return false.</param>
        ''' <param name="ignoreSoftLimits">Ignore soft limits.</param>
        ''' <param name="ignoreReadOnly">Ignore read-only state.</param>
        Public Function GuiCheck(
            Optional ByVal showError As Boolean = False,
            Optional ByVal ignoreSoftLimits As Boolean = False,
            Optional ByVal ignoreReadOnly As Boolean = False) As Boolean Implements GuiControlInterface.GuiCheck
            '
            '   Standard checks
            '
            If Not Me.DesignMode And Me.SelectedIndex < 0 And (Me.Enabled Or Not (ignoreReadOnly Or m_GuiIgnoreReadOnly)) Then
                ' Reached only outside the designer, with SelectedIndex below zero, and when the
                ' box is enabled or neither the argument nor GuiIgnoreReadOnly asks to skip
                ' read-only state. For example, a disabled box with both flags False still counts
                ' as an error and turns light coral.
                If Me.Enabled Then
                    Me.BackColor = m_GuiErrorColor
                Else
                    Me.BackColor = m_GuiErrorColorDisabled
                End If
                ' Given the outer test, an ignoreReadOnly of True can only arrive with the box
                ' enabled, so in practice this tests Visible. A hidden box keeps the error color
                ' but still passes.
                If Me.Visible And (Not ignoreReadOnly Or (ignoreReadOnly And Me.Enabled)) Then
                    If showError Then
                        Mui.MuiMessageBox.ShowError("MyGui_Error_ComboBoxSelectValue", "Select value.", Nothing, "GalvoLio.Revit.Rafter.Libs", False)
                        ' Focus moves to the box so the user can pick a value right after the
                        ' message.
                        Me.Focus()
                    End If
                    Return False
                Else
                    Return True
                End If
            Else
                ' A valid or skipped box gets the standard system colors back, undoing any earlier
                ' error color.
                If Me.Enabled Then
                    Me.BackColor = System.Drawing.SystemColors.Window
                Else
                    Me.BackColor = System.Drawing.SystemColors.Control
                End If
                Return True
            End If
        End Function

    End Class
    ''' <summary>
    ''' Combobox with Gui properties and icons for selected item.
    ''' </summary>
    Friend Class GuiComboImageBox
        Inherits GuiComboBox
        '
        '   Private attributes
        '

        ''' <summary>
        ''' Image list for combobox items. It is shared for combobox and items list.
        ''' </summary>
        Public Property GuiImageList() As ImageList
            Get
                Return m_GuiImageList
            End Get
            Set(ByVal value As ImageList)
                m_GuiImageList = value
            End Set
        End Property
        Private m_GuiImageList As ImageList

        ''' <summary>
        ''' Hide items in list (only for selected item). Use for value selection in area.
        ''' </summary>
        <DefaultValue(m_GuiHideItems_Default)>
        Public Property GuiHideItems() As Boolean
            Get
                Return m_GuiHideItems
            End Get
            Set(ByVal value As Boolean)
                m_GuiHideItems = value
            End Set
        End Property
        Private Const m_GuiHideItems_Default As Boolean = False
        Private m_GuiHideItems As Boolean = m_GuiHideItems_Default

        '
        '   Public Procedures
        '

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
        End Sub
        ''' <summary>
        ''' Fill control by images.
        ''' </summary>
        Public Sub GuiInit()
            ' Adds just enough empty items to match the image count. With 5 images and 2 items it
            ' adds 3, and with as many items as images or more it adds none. A GuiImageList of
            ' Nothing fails here.
            For i As Integer = 1 To m_GuiImageList.Images.Count - Me.Items.Count
                Me.Items.Add("")
            Next
        End Sub
        Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
            MyBase.OnDrawItem(e)

            If Not Me.DesignMode Then
                If e.Index >= 0 Then
                    ' The image list's size, not the item text, sets the image area and the text
                    ' offset below.
                    Dim itemHeight As Integer = m_GuiImageList.ImageSize.Height
                    Dim itemWidth As Integer = m_GuiImageList.ImageSize.Width
                    '
                    '   Check color  
                    '
                    Dim textBrush As SolidBrush = Nothing
                    Dim backBrush As SolidBrush = Nothing
                    ' The focused item uses highlight colors. Other items get the Window
                    ' background only when enabled and not hiding items, otherwise the Control
                    ' color.
                    If (e.State And DrawItemState.Focus) <> 0 Then
                        textBrush = New SolidBrush(System.Drawing.SystemColors.HighlightText)
                        backBrush = New SolidBrush(System.Drawing.SystemColors.Highlight)
                    Else
                        textBrush = New SolidBrush(System.Drawing.SystemColors.WindowText)
                        If Me.Enabled And Not m_GuiHideItems Then
                            backBrush = New SolidBrush(System.Drawing.SystemColors.Window)
                        Else
                            backBrush = New SolidBrush(System.Drawing.SystemColors.Control)
                        End If
                    End If
                    '
                    '  Drawing
                    '  

                    If Not m_GuiHideItems Then  'Only normal draw.
                        ' Items past the last image get only a plain background, then their text.
                        If e.Index < m_GuiImageList.Images.Count Then
                            Dim img As Image = m_GuiImageList.Images(e.Index)
                            ' The image sits 2 pixels from the left edge and is centered
                            ' vertically. With bounds 20 high and images 16 high, the offset is
                            ' (20-16)\2 = 2.
                            Dim imgX As Integer = e.Bounds.Left + 2
                            Dim imgY As Integer = e.Bounds.Top + (e.Bounds.Height - itemHeight) \ 2
                            'drawing image
                            e.Graphics.DrawImage(img, imgX, imgY)
                            img.Dispose()
                            'fill other space by backColor
                            Dim imgRightW As Integer = e.Bounds.Width
                            Dim imgLeftW As Integer = imgX - e.Bounds.Left
                            Dim imgRigthW As Integer = imgRightW - imgLeftW - itemWidth
                            Dim imgRightH As Integer = e.Bounds.Height
                            Dim imgLeftH As Integer = imgY - e.Bounds.Top
                            Dim imgRigthH As Integer = imgRightH - imgLeftH - itemHeight
                            ' The four fills paint the left strip, the top strip, the area right
                            ' of the image and the area below it, leaving only the image itself.
                            ' For bounds 100x20 and a 16x16 image at offset 2: left 2x20, top
                            ' 100x2, right from x+18 with width 82, bottom from y+18 with height
                            ' 2.
                            e.Graphics.FillRectangle(backBrush, e.Bounds.Left, e.Bounds.Top, imgLeftW, imgRightH)
                            e.Graphics.FillRectangle(backBrush, e.Bounds.Left, e.Bounds.Top, imgRightW, imgLeftH)
                            e.Graphics.FillRectangle(backBrush, imgX + itemWidth, e.Bounds.Top, imgRigthW, imgRightH)
                            e.Graphics.FillRectangle(backBrush, e.Bounds.Left, imgY + itemHeight, imgRightW, imgRigthH)
                        Else
                            e.Graphics.FillRectangle(backBrush, e.Bounds)
                        End If
                        'drawing text
                        Dim txt As String = CStr(Me.Items.Item(e.Index))
                        ' Text starts itemWidth+5 pixels from the left edge and is centered
                        ' vertically using its measured height.
                        e.Graphics.DrawString(txt, Me.Font, textBrush, e.Bounds.Left + itemWidth + 5, e.Bounds.Top + (e.Bounds.Height - e.Graphics.MeasureString(txt, Me.Font).Height) / 2)

                    Else                'For hide items only text.
                        ' With items hidden, only the background is painted, so the list shows
                        ' neither images nor text.
                        e.Graphics.FillRectangle(backBrush, e.Bounds)
                    End If
                    ' Both brushes are created anew for every drawn item, so they are released
                    ' here each time.
                    textBrush.Dispose()
                    backBrush.Dispose()
                End If
            End If
        End Sub
    End Class
End Namespace
