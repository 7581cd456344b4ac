' Implements a color picker form that is shared as a single reused instance, with a palette of
' generated color buttons, red/green/blue text boxes, a transparent choice and apply/cancel
' actions. Every input path (palette click, RGB typing, hex or color-name text, transparent)
' funnels into PreviewColor, which paints the preview panel and copies the channels back into the
' RGB boxes. The shared _updateInProgress flag stops those write-backs from re-entering the
' text-changed handlers. The Color property reads the preview panel, so the caller reads it after
' the dialog hides with OK or Cancel as its DialogResult.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports System.Globalization

Public Partial Class ColorDialog
    ''' <summary>
    ''' Holds the one form handed out by GetInstance, so a chosen color and the built palette
    ''' survive between uses.
    ''' </summary>
    Private Shared uniqueInstance As ColorDialog
    ''' <summary>
    ''' All generated palette buttons in creation order; they are added to Controls in one batch
    ''' once the palette is built.
    ''' </summary>
    Private ReadOnly _colorButtons As List(Of Button)
    ''' <summary>
    ''' Row of placeholder buttons below the palette, created transparent and disabled.
    ''' </summary>
    Private ReadOnly _recentColorButtons As List(Of Button)
    Private ReadOnly _toolTip As ToolTip
    ''' <summary>
    ''' True while PreviewColor writes into the RGB text boxes, so their TextChanged handlers return
    ''' at once instead of rebuilding the color from half-updated boxes.
    ''' </summary>
    Private _updateInProgress As Boolean

    Sub New()
        _updateInProgress = False
        _colorButtons = New List(Of Button)()
        _recentColorButtons = New List(Of Button)()
        _toolTip = New ToolTip()
        InitializeComponent()
        ' Palette starts at (5,5) with 15x15 buttons; its 11 rows reach y=170, so the recent row
        ' at y=190 sits below it with a gap.
        CreateColorPalette(5, 5, 15, 15)
        CreateLastUsedColorButtonRow(5, 190, 15, 15)
        ResumeLayout()
    End Sub

    ''' <summary>
    ''' Buttons close the form with Hide rather than Close, which lets this cached instance be shown
    ''' again.
    ''' </summary>
    Public Shared Function GetInstance() As ColorDialog
        ' Re-use, not thread safe!
        If uniqueInstance Is Nothing Then
            uniqueInstance = New ColorDialog()
        End If
        Return uniqueInstance
    End Function

    Public Property Color() As Color
        Get
            Return colorPanel.BackColor
        End Get

        Set(ByVal value As Color)
            ' Passing Me as the trigger means no RGB box matches it, so the boxes are always
            ' refreshed from the new value.
            PreviewColor(value, Me)
        End Set
    End Property

    ''' <summary>
    ''' Builds twelve hue columns stepping around the color wheel, then a gray column offset by an
    ''' extra 5 pixels; with 11 shades each this gives 13 columns and 143 buttons.
    ''' </summary>
    Private Sub CreateColorPalette(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        CreateColorButtonColumn(255, 0, 0, x, y, w, h, 11)
        x += w
        CreateColorButtonColumn(255, 128, 0, x, y, w, h, 11)
        x += w
        CreateColorButtonColumn(255, 255, 0, x, y, w, h, 11)
        x += w
        CreateColorButtonColumn(128, 255, 0, x, y, w, h, 11)
        x += w
        CreateColorButtonColumn(0, 255, 0, x, y, w, h, 11)
        x += w
        CreateColorButtonColumn(0, 255, 128, x, y, w, h, 11)
        x += w
        CreateColorButtonColumn(0, 255, 255, x, y, w, h, 11)
        x += w
        CreateColorButtonColumn(0, 128, 255, x, y, w, h, 11)
        x += w
        CreateColorButtonColumn(0, 0, 255, x, y, w, h, 11)
        x += w
        CreateColorButtonColumn(128, 0, 255, x, y, w, h, 11)
        x += w
        CreateColorButtonColumn(255, 0, 255, x, y, w, h, 11)
        x += w
        CreateColorButtonColumn(255, 0, 128, x, y, w, h, 11)
        x += (w + 5)
        CreateColorButtonColumn(128, 128, 128, x, y, w, h, 11)
        Me.Controls.AddRange(_colorButtons.ToArray())
    End Sub

    Private Sub CreateColorButtonColumn(ByVal red As Integer, ByVal green As Integer, ByVal blue As Integer, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal shades As Integer)
        ' With shades = 11 this is 5, so each column has one black button, five darkening steps up
        ' to the full hue, and five tints toward white.
        Dim haftShades As Integer = CInt((shades - 1) / 2)
        For c As Integer = 0 To haftShades
            ' Rows 0 to 5 scale the hue from black up to full strength; for red at c = 1 this is
            ' (51,0,0) at y + 15, and c = 5 gives (255,0,0).
            _colorButtons.Add(CreateColorButton(CInt(red * c / haftShades), CInt(green * c / haftShades), CInt(blue * c / haftShades), x, y + (c * h), w, h))
            If c > 0 Then
                ' Rows 6 to 10 blend the hue toward white; for red, c = 1 gives (255,51,51) at row
                ' 6 and c = 5 gives pure white at row 10. Skipping c = 0 avoids repeating the full
                ' hue.
                _colorButtons.Add(CreateColorButton(CInt(red + (255 - red) * c / haftShades), CInt(green + (255 - green) * c / haftShades), CInt(blue + (255 - blue) * c / haftShades), x, y + ((c + haftShades) * h), w, h))
            End If
        Next c
    End Sub

    Private Function CreateColorButton(ByVal red As Integer, ByVal green As Integer, ByVal blue As Integer, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Button
        Return CreateColorButton(Color.FromArgb(255, red, green, blue), x, y, w, h)
    End Function

    ''' <summary>
    ''' Every swatch, palette or recent, routes clicks to ColorButtonClick, which previews its
    ''' BackColor; flat style with no border keeps the swatches edge to edge.
    ''' </summary>
    Private Function CreateColorButton(ByVal buttonColor As Color, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Button
        Dim colorButton = New Button()
        colorButton.BackColor = buttonColor
        colorButton.FlatAppearance.BorderSize = 0
        colorButton.FlatStyle = FlatStyle.Flat
        colorButton.Location = New Point(x, y)
        colorButton.Size = New Size(w, h)
        colorButton.TabStop = False
        AddHandler colorButton.Click, AddressOf ColorButtonClick
        Return colorButton
    End Function

    Private Sub CreateLastUsedColorButtonRow(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        Dim i As Integer = 0
        ' Runs for i = 0 to 11, giving 12 buttons laid out left to right.
        Do While i <= 11
            Dim b As Button = CreateColorButton(Color.Transparent, x, y, w, h)
            b.Enabled = False
            _recentColorButtons.Add(b)
            x += w
            i += 1
        Loop
        Me.Controls.AddRange(_recentColorButtons.ToArray())
    End Sub

    Private Sub PreviewColor(ByVal colorToPreview As Color, ByVal trigger As Control)
        _updateInProgress = True
        colorPanel.BackColor = colorToPreview
        ' When the change came from an RGB box, the boxes are left alone, so text such as "300" or
        ' "" is not rewritten under the user while they type.
        If Not trigger.Equals(textBoxRed.TBox) AndAlso Not trigger.Equals(textBoxGreen.TBox) AndAlso Not trigger.Equals(textBoxBlue.TBox) Then
            textBoxRed.TBox.Text = colorToPreview.R.ToString()
            textBoxGreen.TBox.Text = colorToPreview.G.ToString()
            textBoxBlue.TBox.Text = colorToPreview.B.ToString()
        End If
        _updateInProgress = False
    End Sub

    Private Sub TextBoxHexadecimalTextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If _updateInProgress Then Return
        Dim senderBox As TextBox = CType(sender, TextBox)
        ' Accepts forms like "#FF8000": after removing "#", hex parsing gives 0x00FF8000, and
        ' FromArgb maps that to R=255, G=128, B=0.
        Dim value As String = senderBox.Text.Replace("#", "")
        Dim valueInt = 0
        Dim parsedColor As Color
        Dim colorToPreview As Color
        If Integer.TryParse(value, NumberStyles.AllowHexSpecifier, Thread.CurrentThread.CurrentCulture, valueInt) Then
            parsedColor = Color.FromArgb(valueInt)
        Else
            Try
                ' Text that is not hex is tried as a KnownColor name, ignoring case (e.g. "red");
                ' if that also fails the preview is left unchanged.
                Dim parsedKnownColor = DirectCast([Enum].Parse(GetType(KnownColor), value, True), KnownColor)
                parsedColor = Color.FromKnownColor(parsedKnownColor)
            Catch ex As Exception
                Return
            End Try
        End If
        ' Forces full opacity, because a parsed hex value without an alpha byte would otherwise
        ' give alpha 0.
        colorToPreview = Color.FromArgb(255, parsedColor.R, parsedColor.G, parsedColor.B)
        PreviewColor(colorToPreview, senderBox)
    End Sub

    Private Sub TextBoxRGBTextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If _updateInProgress Then Return
        Dim senderBox As TextBox = CType(sender, TextBox)
        ' Rebuilds the color from all three boxes, not just the sender, with each part clamped to
        ' 0..255.
        PreviewColor(Color.FromArgb(255, GetColorPartIntFromString(textBoxRed.TBox.Text), GetColorPartIntFromString(textBoxGreen.TBox.Text), GetColorPartIntFromString(textBoxBlue.TBox.Text)), senderBox)
    End Sub

    Private Sub TextBoxGotFocus(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub TextBoxKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.Return Then
        End If
    End Sub

    Private Sub ColorButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim btnColor As Button = CType(sender, Button)
        PreviewColor(btnColor.BackColor, btnColor)
    End Sub

    Private Sub BtnTransparentClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Sends the sender as trigger, so the RGB boxes are refreshed with the transparent color's
        ' channels.
        PreviewColor(Color.Transparent, CType(sender, Control))
    End Sub

    Private Sub BtnApplyClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Only sets the result and hides; the chosen color stays in colorPanel for the Color
        ' property.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub lblCancelClick(ByVal sender As Object, ByVal e As EventArgs)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    Private Function GetColorPartIntFromString(ByVal s As String) As Integer
        Dim value = 0
        ' A failed parse leaves value at 0, so empty or non-numeric text counts as 0.
        Integer.TryParse(s, value)
        If value < 0 Then
            value = 0
        ElseIf value > 255 Then
            value = 255
        End If
        Return value
    End Function

    ''' <summary>
    ''' Detaches the handlers wired in ColorDialog_Load so that a later Load does not attach them a
    ''' second time.
    ''' </summary>
    Private Sub ColorDialog_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler lblTransparent.Click, AddressOf BtnTransparentClick
        RemoveHandler textBoxRed.TBox.Click, AddressOf TextBoxGotFocus
        RemoveHandler textBoxRed.TBox.TextChanged, AddressOf TextBoxRGBTextChanged
        RemoveHandler textBoxRed.TBox.GotFocus, AddressOf TextBoxGotFocus
        RemoveHandler textBoxRed.TBox.KeyDown, AddressOf TextBoxKeyDown
        RemoveHandler textBoxGreen.TBox.Click, AddressOf TextBoxGotFocus
        RemoveHandler textBoxGreen.TBox.TextChanged, AddressOf TextBoxRGBTextChanged
        RemoveHandler textBoxGreen.TBox.GotFocus, AddressOf TextBoxGotFocus
        RemoveHandler textBoxGreen.TBox.KeyDown, AddressOf TextBoxKeyDown
        RemoveHandler textBoxBlue.TBox.Click, AddressOf TextBoxGotFocus
        RemoveHandler textBoxBlue.TBox.TextChanged, AddressOf TextBoxRGBTextChanged
        RemoveHandler textBoxBlue.TBox.GotFocus, AddressOf TextBoxGotFocus
        RemoveHandler textBoxBlue.TBox.KeyDown, AddressOf TextBoxKeyDown

        RemoveHandler lblApply.Click, AddressOf BtnApplyClick
    End Sub

    ''' <summary>
    ''' Handlers are attached here rather than in the constructor; Load runs before the form is
    ''' first shown.
    ''' </summary>
    Private Sub ColorDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AddHandler lblTransparent.Click, AddressOf BtnTransparentClick
        AddHandler textBoxRed.TBox.Click, AddressOf TextBoxGotFocus
        AddHandler textBoxRed.TBox.TextChanged, AddressOf TextBoxRGBTextChanged
        AddHandler textBoxRed.TBox.GotFocus, AddressOf TextBoxGotFocus
        AddHandler textBoxRed.TBox.KeyDown, AddressOf TextBoxKeyDown
        AddHandler textBoxGreen.TBox.Click, AddressOf TextBoxGotFocus
        AddHandler textBoxGreen.TBox.TextChanged, AddressOf TextBoxRGBTextChanged
        AddHandler textBoxGreen.TBox.GotFocus, AddressOf TextBoxGotFocus
        AddHandler textBoxGreen.TBox.KeyDown, AddressOf TextBoxKeyDown
        AddHandler textBoxBlue.TBox.Click, AddressOf TextBoxGotFocus
        AddHandler textBoxBlue.TBox.TextChanged, AddressOf TextBoxRGBTextChanged
        AddHandler textBoxBlue.TBox.GotFocus, AddressOf TextBoxGotFocus
        AddHandler textBoxBlue.TBox.KeyDown, AddressOf TextBoxKeyDown

        AddHandler lblApply.Click, AddressOf BtnApplyClick
        AddHandler lblCancel.Click, AddressOf lblCancelClick
    End Sub

    Private Sub lblApply_Click(sender As Object, e As EventArgs) Handles lblApply.Click

    End Sub

    Private Sub ColorDialog_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Using borderPen = New Pen(Color.Black, 1)
            ' Subtracting 1 keeps the right and bottom edges of the one-pixel border inside the
            ' client area, since DrawRectangle covers width + 1 pixels.
            e.Graphics.DrawRectangle(borderPen, New Rectangle(0, 0, Width - 1, Height - 1))
        End Using
    End Sub

    Private Sub textBoxGreen_Load(sender As Object, e As EventArgs) Handles textBoxGreen.Load

    End Sub
End Class
