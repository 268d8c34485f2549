Imports System.ComponentModel
Public Class TransparentColorEditor

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Event Handlers "

    Private Sub OKBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKBtn.Click

        ' The designer sets DialogResult on OK and Cancel, so the caller can still tell which one
        ' closed the form.
        Me.Close()

    End Sub

    Private Sub CancelBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBtn.Click

        Me.Close()

    End Sub

    Private Sub HelpBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBtn.Click

        Me.ShowFormHelp()

    End Sub

    ''' <summary>
    ''' This only fires while a child control has focus because the designer sets KeyPreview to
    ''' True.
    ''' </summary>
    Private Sub TransparentColorEditor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        'Check if help was pressed
        If e.KeyCode = Keys.F1 Then

            'Show the form's help
            Me.ShowFormHelp()

        End If

    End Sub

#End Region

#Region " Normal Methods "

    'This method will update all color controls
    Public Sub UpdateColorSettings(ByVal colorId As System.Drawing.Color)
        'We will now update the color and hex boxes but not with validation
        Me.redBox.Text = CStr(colorId.R)
        Me.greenBox.Text = CStr(colorId.G)
        Me.blueBox.Text = CStr(colorId.B)
        ' Always six uppercase digits; for example R=255, G=128, B=0 gives "FF8000".
        Me.colorHexBox.Text = ConvertColorToHex(colorId)

    End Sub

    'This method will convert from hex values to a color.  It will assume that red is first.
    Private Function ConvertHexToColor(ByVal colorHex As String) As System.Drawing.Color
        ' Expects at least six characters; Substring throws on shorter text. Val stops at the
        ' first non-hex character, so "1G" reads as &H1 and comes back as "01", which is how the
        ' caller spots bad digits.
        Dim Red, Green, Blue As Integer

        'Now convert to the desired color (assume red is first)
        Red = CInt(Val("&H" & colorHex.Substring(0, 2)))
        Green = CInt(Val("&H" & colorHex.Substring(2, 2)))
        Blue = CInt(Val("&H" & colorHex.Substring(4, 2)))
        ' Alpha is always 255, so any edited color is opaque even though the label starts
        ' Transparent.
        Dim colorId As Color = Color.FromArgb(255, Red, Green, Blue)

        'Now return
        Return colorId

    End Function

    'This method will convert from a color to hex.
    Private Function ConvertColorToHex(ByVal colorId As System.Drawing.Color) As String
        Dim Red, Blue, Green As String
        Dim colorHex As String

        'First grab the colors
        Red = colorId.R.ToString("X2")
        Green = colorId.G.ToString("X2")
        Blue = colorId.B.ToString("X2")

        'Put them together
        colorHex = Red & Green & Blue

        'Now return
        Return colorHex

    End Function

    'This method will show the help file
    Private Sub ShowFormHelp()

        ShowHelp("Transparent Color Editor", Me, False)

    End Sub

#End Region

#Region " Other Methods "

    'This property will set the desired color from outside the class
    Public Property CurrentColor() As System.Drawing.Color
        Get

            ' The preview label's BackColor is the only store of the chosen color. Unless the
            ' caller sets this property first, it returns the designer's Transparent.
            Return Me.colorLabel.BackColor

        End Get
        Set(ByVal Value As System.Drawing.Color)

            'Set the current color
            Me.colorLabel.BackColor = Value

            'Now we need to update everything
            Me.UpdateColorSettings(Value)

        End Set
    End Property

    'This method will validate the color data entered
    Private Sub NumericColorValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles greenBox.Validating, redBox.Validating, blueBox.Validating

        ' Only the three NumericUpDown boxes may be wired to this handler, or the cast throws.
        Dim boxId As NumericUpDown = CType(sender, NumericUpDown)

        Const ErrorString As String = "Color values must be a number between 0 and 255."
        With ErrorProvider1
            'First check that it is a number
            If IsNumeric(boxId.Text) = False Then

                'It isn't so exit
                .SetError(boxId, ErrorString)

            Else

                'Now check that it is between 0 and 255
                Dim IsGoodNum As Boolean = CheckIfIntegerBetween0and255(CDec(boxId.Text))

                'Check if it is good
                If IsGoodNum = False Then

                    'It isn't so show the error
                    .SetError(boxId, ErrorString)

                Else

                    'Everything checks out, so update the color 
                    'and the textboxes
                    CheckAndUpdateColor(boxId)

                    'everything is good, so reset the error provider
                    .SetError(boxId, "")

                End If

            End If

        End With

    End Sub

    'This function will check if a number is between 0 and 255
    'inclusive, and that it is an integer
    Private Function CheckIfIntegerBetween0and255(ByVal currentNum As Decimal) As Boolean

        ' For example, 12.5 and 256 both fail, while 0 and 255 pass.
        Dim GoodNum As Boolean = True

        'First check if less than zero or greater than 255
        If currentNum < 0 OrElse currentNum > 255 Then

            GoodNum = False

        Else

            'Now check if is integer
            If Math.Floor(CDbl(currentNum)) <> CDbl(currentNum) Then

                'It isn't so show the error
                GoodNum = False

            End If


        End If

        Return GoodNum

    End Function

    'This sub will validate the hex string for the color
    Private Sub colorHexBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles colorHexBox.Validating

        ' Uppercase is needed because ConvertColorToHex writes "X2" digits, so lowercase input
        ' such as "ff8000" would otherwise fail the round-trip check below.
        Dim rawString As String = Me.colorHexBox.Text.ToUpper
        Const ErrorString As String = "Hexidecimal colors must be six characters between 0 and F."
        With ErrorProvider1
            'First check the length
            If rawString.Length <> 6 Then

                'It isn't six characters so show the error
                .SetError(Me.colorHexBox, ErrorString)

            Else
                'Convert to a color for safekeeping
                Dim tempColor As Color = ConvertHexToColor(rawString)

                'Now check if our new color is the same as the old hex value
                If ConvertColorToHex(tempColor) <> rawString Then

                    'Invalid hex number, so show error
                    .SetError(Me.colorHexBox, "Invalid hexidecimal representation of a color.")

                Else
                    'We have a valid color, so check if it is different
                    If tempColor.ToArgb <> Me.colorLabel.BackColor.ToArgb Then

                        'The color is different, so update
                        Me.colorLabel.BackColor = tempColor
                        ' The label must be set before the boxes are refreshed, because
                        ' CheckAndUpdateColor reads its channels from the label.
                        Me.UpdateColorSettings(tempColor)

                    End If

                    'Every thing is ok, so reset the error provider
                    .SetError(Me.colorHexBox, "")

                End If

            End If

        End With


    End Sub

    'This method will update the specified color and color label if a good number was detected
    Private Sub CheckAndUpdateColor(ByVal boxId As NumericUpDown)

        'Declare Variable
        Dim currentName As String = boxId.Name
        ' CInt is only reached after the text has passed IsNumeric and the whole-number 0 to 255
        ' check.
        Dim currentNum As Integer = CInt(boxId.Text)
        Dim alphaValue, redValue, greenValue, blueValue As Integer

        'Assign meaningful value for alpha since this word is not needed
        alphaValue = 255

        'Now get the current color values
        redValue = Me.colorLabel.BackColor.R
        greenValue = Me.colorLabel.BackColor.G
        blueValue = Me.colorLabel.BackColor.B

        'Initially, we are to be assuming nothing has changed
        Dim somethingIsDifferent As Boolean = False
        Dim newColor As Color

        'First check control name to see which value is different
        Select Case currentName

            ' These strings must match the Name values set in the designer; renaming a box makes
            ' its edits silently ignored.
            Case "redBox"

                'Did we have a color change
                If currentNum <> redValue Then

                    'Yes, so update the red value
                    redValue = currentNum

                    'Since a change, show that color is different
                    somethingIsDifferent = True

                End If

            Case "greenBox"

                'Did we have a color change
                If currentNum <> greenValue Then

                    'Yes, so update the green value
                    greenValue = currentNum

                    'Since a change, show that color is different
                    somethingIsDifferent = True

                End If

            Case "blueBox"

                'Did we have a color change
                If currentNum <> blueValue Then

                    'Yes, so update the blue value
                    blueValue = currentNum

                    'Since a change, show that color is different
                    somethingIsDifferent = True

                End If

        End Select

        'We will now check if something is different
        If somethingIsDifferent = True Then

            'Yes, so set the new color
            newColor = Color.FromArgb(alphaValue, redValue, greenValue, blueValue)

            'Now set the current color and update the rest of the dialog
            Me.colorLabel.BackColor = newColor
            ' The color only changes when the typed value differs, so rewriting the boxes with the
            ' same value does not cause another update.
            Me.UpdateColorSettings(newColor)

        End If

    End Sub

#End Region

End Class
