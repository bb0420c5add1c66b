Namespace Editors

    ''' <summary>
    ''' Asks for the distances (m) by which PointListEdit moves all points.
    ''' </summary>
    Friend Class ShiftPointsDialog
        Inherits Form

        Friend WithEvents numDeltaX As New NumericUpDown
        Friend WithEvents numDeltaY As New NumericUpDown
        Friend WithEvents numDeltaZ As New NumericUpDown
        Friend WithEvents butOK As New Button
        Friend WithEvents butCancel As New Button

        Public Sub New()
            Text = "Alle Punkte verschieben"
            Name = "ShiftPointsDialog"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(260, 150)
            ' Y is the top of the current row, and each of the three rows adds 30. The rows
            ' therefore sit at 10, 40 and 70, Y ends at 100, and both buttons land at 105.
            Dim Y As Integer = 10
            ' The anonymous-type array pairs each caption with its spinner, so one loop body lays
            ' out all three rows the same way.
            For Each Row In {New With {.Label = "x-Verschiebung [m]", .Box = numDeltaX},
                             New With {.Label = "y-Verschiebung [m]", .Box = numDeltaY},
                             New With {.Label = "z-Verschiebung [m]", .Box = numDeltaZ}}
                Controls.Add(New Label With {.Text = Row.Label, .Location = New Point(10, Y + 3), .AutoSize = True})
                With Row.Box
                    .Location = New Point(140, Y)
                    .Width = 100
                    .DecimalPlaces = 1
                    ' Each spinner accepts -20000 to 20000 with one decimal place, and
                    ' NumericUpDown clamps typed values into that range.
                    .Minimum = -20000
                    .Maximum = 20000
                End With
                Controls.Add(Row.Box)
                Y += 30
            Next
            butOK.Text = "OK"
            ' A button's DialogResult closes the modal ShowDialog with that result, so no click
            ' handler is needed. AcceptButton and CancelButton also map Enter and Esc to these
            ' buttons.
            butOK.DialogResult = DialogResult.OK
            butOK.Location = New Point(80, Y + 5)
            butCancel.Text = "Abbrechen"
            butCancel.DialogResult = DialogResult.Cancel
            butCancel.Location = New Point(165, Y + 5)
            Controls.Add(butOK)
            Controls.Add(butCancel)
            AcceptButton = butOK
            CancelButton = butCancel
        End Sub

        ''' <summary>
        ''' Each Delta property converts the Decimal spinner value to Double when read, so a caller
        ''' sees the spinner's contents at the time of reading, for example after ShowDialog returns
        ''' OK.
        ''' </summary>
        Public ReadOnly Property DeltaX As Double
            Get
                Return CDbl(numDeltaX.Value)
            End Get
        End Property

        Public ReadOnly Property DeltaY As Double
            Get
                Return CDbl(numDeltaY.Value)
            End Get
        End Property

        Public ReadOnly Property DeltaZ As Double
            Get
                Return CDbl(numDeltaZ.Value)
            End Get
        End Property

    End Class

End Namespace
