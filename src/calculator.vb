''' <summary>
''' A pocket calculator: the keys append to the display, C empties it and = works the expression
''' out with the usual precedence.
''' </summary>
Public Class calculator
    Inherits UserControl

    Private display As New TextBox

    Public Sub New()
        Size = New Size(258, 205)
        display.ReadOnly = True
        display.TextAlign = HorizontalAlignment.Right
        display.SetBounds(3, 3, 244, 20)
        Controls.Add(display)

        ' Four rows of four keys under the display, each 58 x 40.
        Dim keys As String = "789/456*123-C0=+"
        For i As Integer = 0 To keys.Length - 1
            Dim key As New Button
            key.Text = keys(i)
            key.SetBounds(3 + (i Mod 4) * 62, 29 + (i \ 4) * 44, 58, 40)
            AddHandler key.Click, AddressOf key_Click
            Controls.Add(key)
        Next
    End Sub

    Private Sub key_Click(sender As Object, e As EventArgs)
        Select Case CType(sender, Button).Text
            Case "C"
                display.Text = ""
            Case "="
                ' DataTable's expression evaluation does the arithmetic. An unfinished expression
                ' such as "5 +" shows "error".
                Try
                    display.Text = New DataTable().Compute(display.Text, Nothing).ToString
                Catch ex As Exception
                    display.Text = "error"
                End Try
            Case Else
                display.Text &= CType(sender, Button).Text
        End Select
    End Sub

End Class
