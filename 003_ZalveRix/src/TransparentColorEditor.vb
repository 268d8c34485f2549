' Lets the user choose an opaque color by editing red, green and blue numeric boxes or a six-digit
' hex box, with colorLabel's background holding the one current color. Each box's change and
' Validating events run a validator that marks bad input through ErrorProvider1. When the input is
' valid and differs from the label, the validator rebuilds the color, sets the label and rewrites
' all four boxes through UpdateColorSettings. Rewriting the boxes can raise their change events
' again, but comparing against the label's color ends that loop once the values agree. Callers
' read and write the color through CurrentColor, and OK closes with DialogResult.OK only when no
' box has an error.
Partial Friend Class TransparentColorEditor

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Passed to ShowHelp from both the Help button and the F1 key handler.
    ''' </summary>
    Const c_helpTopic As String = "Transparent Color Editor"


    Private Sub OKBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        With ErrorProvider1
            Dim errorstring As String

            ' Valid boxes have their error set to "", so the joined string is empty only when all
            ' four boxes currently pass.
            errorstring = .GetError(redBox) + .GetError(greenBox) + .GetError(blueBox) + .GetError(colorHexBox)
            If errorstring = "" Then
                DialogResult = System.Windows.Forms.DialogResult.OK
                Close()
            Else
                MessageBox.Show("Please correct validation errors before proceeding.", "Errors", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End With

    End Sub

    Private Sub CancelBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        Close()
    End Sub

    Private Sub HelpBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpBtn.Click
        ShowHelp(c_helpTopic, Me, True)
    End Sub

    Private Sub TransparentColorEditor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ShowHelp(c_helpTopic, Me, True)
        End If
    End Sub
    ''' <summary>
    ''' Key presses take the same validation path as value changes and Validating.
    ''' </summary>
    Private Sub colorBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles blueBox.KeyPress, redBox.KeyPress, greenBox.KeyPress
        ' If key is pressed that changes the data, validate and update (real time)
        Dim senderBox As NumericUpDown
        senderBox = CType(sender, NumericUpDown)
        ValidateAndUpdateValue(senderBox)
    End Sub
    Private Sub colorBox_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles redBox.ValueChanged, greenBox.ValueChanged, blueBox.ValueChanged
        ' If key is pressed that changes the data, validate and update (real time)
        Dim senderBox As NumericUpDown
        senderBox = CType(sender, NumericUpDown)
        ValidateAndUpdateValue(senderBox)
    End Sub
    Private Sub colorHexBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles colorHexBox.TextChanged
        ' If key is pressed that changes the data, validate and update (real time)
        ValidateAndUpdateHex()
    End Sub
    ''' <summary>
    ''' IsNumeric runs first so the Decimal conversion cannot fail on text such as "abc". The range
    ''' and whole-number check runs next, so "12.5" or "300" leave an error on the box and the color
    ''' is not changed.
    ''' </summary>
    Private Sub ValidateAndUpdateValue(ByRef boxId As NumericUpDown)
        Dim integerValue As Boolean
        With ErrorProvider1
            If IsNumeric(boxId.Text) = False Then
                .SetError(boxId, "Color values must be a number between 0 and 255.")
            Else
                ' Check if between 0 and 255
                integerValue = (CheckIfIntegerBetween0and255(CType(boxId.Text, Decimal)))
                If integerValue = False Then
                    .SetError(boxId, "Color values must be a number between 0 and 255.")
                Else
                    CheckAndUpdateColor(boxId)
                    ' The error is cleared only after the color has been pushed to the label and
                    ' the other boxes.
                    .SetError(boxId, "")
                End If
            End If
        End With
    End Sub
    Private Sub ValidateAndUpdateHex()
        Dim newColor As System.Drawing.Color
        Dim upperHex As String

        ' Always upper case
        upperHex = colorHexBox.Text.ToUpper
        With ErrorProvider1
            ' The length check guarantees that the three two-character slices at offsets 0, 2 and
            ' 4 exist in ConvertHexToColor.
            If upperHex.Length <> 6 Then
                .SetError(Me.colorHexBox, "Hexidecimal colors must be six characters between 0 and F.")
            Else
                newColor = ConvertHexToColor(upperHex)
                ' Verify original hex is byte-aligned
                If ConvertColorToHex(newColor) <> upperHex Then
                    .SetError(Me.colorHexBox, "Invalid hexidecimal representation of a color.")
                Else
                    ' Valid Hex
                    If newColor.ToArgb <> colorLabel.BackColor.ToArgb Then
                        colorLabel.BackColor = newColor
                        UpdateColorSettings(newColor)
                    End If
                    .SetError(Me.colorHexBox, "")
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Writes only the boxes, not the label, so each caller sets colorLabel.BackColor first. The R,
    ''' G and B bytes are converted implicitly to text.
    ''' </summary>
    Friend Sub UpdateColorSettings(ByVal colorId As System.Drawing.Color)
        redBox.Text = colorId.R
        greenBox.Text = colorId.G
        blueBox.Text = colorId.B
        colorHexBox.Text = ConvertColorToHex(colorId)
    End Sub
    Private Function ConvertHexToColor(ByVal colorHex As String) As System.Drawing.Color
        Dim colorRed As Integer
        Dim colorGreen As Integer
        Dim colorBlue As Integer

        ' The "&H" prefix makes Val read each pair as hex; for example "1A" gives 26.
        colorRed = Val("&H" + colorHex.Substring(0, 2))
        colorGreen = Val("&H" + colorHex.Substring(2, 2))
        colorBlue = Val("&H" + colorHex.Substring(4, 2))

        ' Alpha is fixed at 255, so any color built from hex is opaque.
        ConvertHexToColor = System.Drawing.Color.FromArgb(255, colorRed, colorGreen, colorBlue)
    End Function
    Private Function ConvertColorToHex(ByVal colorId As System.Drawing.Color) As String
        ' "X2" pads each channel to two upper-case digits, for example R=10 gives "0A", so the
        ' result is always six characters.
        ConvertColorToHex = colorId.R.ToString("X2") & colorId.G.ToString("X2") & colorId.B.ToString("X2")
    End Function
    ''' <summary>
    ''' The label's BackColor is the stored value. Setting the property also refreshes all four edit
    ''' boxes to match.
    ''' </summary>
    Friend Property CurrentColor() As System.Drawing.Color
        Get
            CurrentColor = colorLabel.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            colorLabel.BackColor = Value
            UpdateColorSettings(Value)
        End Set
    End Property
    ''' <summary>
    ''' Runs when focus leaves a numeric box. e.Cancel is not set, so focus still moves and any
    ''' error stays shown.
    ''' </summary>
    Private Sub NumericColorValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles blueBox.Validating, redBox.Validating, greenBox.Validating
        'Casting is so senderBox is treated correctly
        Dim senderBox As NumericUpDown
        senderBox = CType(sender, NumericUpDown)
        ValidateAndUpdateValue(senderBox)
    End Sub
    ''' <summary>
    ''' Returns True only for whole numbers from 0 to 255. For example, 255 passes, 255.5 fails the
    ''' Floor comparison, and -1 fails the range test.
    ''' </summary>
    Private Function CheckIfIntegerBetween0and255(ByVal currentNum As Decimal) As Boolean
        CheckIfIntegerBetween0and255 = True
        If currentNum < 0 OrElse currentNum > 255 Then
            CheckIfIntegerBetween0and255 = False
        Else
            If Math.Floor(CDbl(currentNum)) <> CDbl(currentNum) Then
                CheckIfIntegerBetween0and255 = False
            End If
        End If
    End Function

    Private Sub colorHexBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles colorHexBox.Validating
        ' Final Validate
        ValidateAndUpdateHex()
    End Sub
    ''' <summary>
    ''' Picks the channel from the control's Name and starts from the label's other two channels.
    ''' For example, a label at (10,20,30) with greenBox set to 200 becomes (10,200,30). A name
    ''' matching none of the cases changes nothing. Converting the text to Integer relies on the
    ''' caller having already confirmed a whole number from 0 to 255.
    ''' </summary>
    Private Sub CheckAndUpdateColor(ByVal boxId As NumericUpDown)
        Dim boxName As String
        Dim boxValue As Integer
        Dim localAlpha As Integer
        Dim localRed As Integer
        Dim localGreen As Integer
        Dim localBlue As Integer
        Dim updateColor As Boolean
        Dim newColor As System.Drawing.Color

        boxName = boxId.Name
        boxValue = CType(boxId.Text, Integer)


        localAlpha = 255 ' Always opaque
        localRed = colorLabel.BackColor.R
        localGreen = colorLabel.BackColor.G
        localBlue = colorLabel.BackColor.B
        updateColor = False

        Select Case boxName
            Case "redBox"
                If boxValue <> localRed Then
                    localRed = boxValue
                    updateColor = True
                End If
            Case "greenBox"
                If boxValue <> localGreen Then
                    localGreen = boxValue
                    updateColor = True
                End If
            Case "blueBox"
                If boxValue <> localBlue Then
                    localBlue = boxValue
                    updateColor = True
                End If
        End Select
        ' The color is rebuilt only when the channel actually changed, which ends the cycle
        ' started by UpdateColorSettings rewriting the boxes.
        If updateColor = True Then
            newColor = System.Drawing.Color.FromArgb(localAlpha, localRed, localGreen, localBlue)
            ' Update color
            colorLabel.BackColor = newColor
            UpdateColorSettings(newColor)
        End If
    End Sub
End Class
