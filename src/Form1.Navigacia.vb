' Highlights a navigation position and checks grid cells after each edit on the main form. When
' Label41's text changes, the handler reads the shared field kurzor, resets every Panel1 child
' tagged as a caption to a transparent background, and then colors the numbered label that matches
' kurzor. Because of this, kurzor must already hold the new position before Label41's text is
' changed. Button9 opens Form2 as a modal dialog. When a cell edit ends in dgR1 or dgR2, the grid
' runs the same per-column checks through Module2 and then clears the status text. Option Compare
' Text makes the InStr tag matching below case-insensitive.
Option Compare Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label41's text serves only as a trigger, and its content is never read. The highlight is
    ''' chosen entirely from the value kurzor holds when the change event fires.
    ''' </summary>
    Private Sub Label41_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label41.TextChanged
        ' Positions 1 to 40 each map to the label with the same number, so kurzor = N colors
        ' LabelN. Any value below 0 or above 40 matches no Case, which leaves every existing
        ' highlight unchanged.
        Select Case kurzor
            Case 1 ' help
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    ' InStr returns the 1-based position of "Popisok" inside the Tag, or 0 when it
                    ' is absent, and any nonzero result counts as True. Under Option Compare Text,
                    ' "popisok" also matches, and so does any tag that merely contains the word,
                    ' such as "xPopisok2". A Tag of Nothing gives 0, so the loop skips untagged
                    ' controls. The loop walks only Panel1's direct children, so tagged controls
                    ' inside a nested container keep their color.
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                ' The clearing loop runs first so that the new highlight is not wiped out if
                ' Label1 itself carries a Popisok tag. For example, with kurzor = 1, every tagged
                ' label turns transparent, and then Label1 alone turns DeepSkyBlue.
                Label1.BackColor = Color.DeepSkyBlue
            Case 2 ' home
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label2.BackColor = Color.DeepSkyBlue
            Case 3 ' teamedit
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label3.BackColor = Color.DeepSkyBlue
            ' Every case from here to 40 repeats the same clear-then-highlight steps and differs
            ' only in the label it colors. Adding a position therefore needs a matching label and
            ' a new Case of the same shape.
            Case 4
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label4.BackColor = Color.DeepSkyBlue
            Case 5 ' input
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label5.BackColor = Color.DeepSkyBlue
            Case 6 ' result
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label6.BackColor = Color.DeepSkyBlue
            Case 7
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label7.BackColor = Color.DeepSkyBlue
            Case 8
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label8.BackColor = Color.DeepSkyBlue
            Case 9
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label9.BackColor = Color.DeepSkyBlue
            Case 10
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label10.BackColor = Color.DeepSkyBlue
            Case 11
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label11.BackColor = Color.DeepSkyBlue
            Case 12
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label12.BackColor = Color.DeepSkyBlue
            Case 13
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label13.BackColor = Color.DeepSkyBlue
            Case 14
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label14.BackColor = Color.DeepSkyBlue
            Case 15
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label15.BackColor = Color.DeepSkyBlue
            Case 16
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label16.BackColor = Color.DeepSkyBlue
            Case 17
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label17.BackColor = Color.DeepSkyBlue
            Case 18
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label18.BackColor = Color.DeepSkyBlue
            Case 19
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label19.BackColor = Color.DeepSkyBlue
            Case 20
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label20.BackColor = Color.DeepSkyBlue
            Case 21
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label21.BackColor = Color.DeepSkyBlue
            Case 22
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label22.BackColor = Color.DeepSkyBlue
            Case 23
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label23.BackColor = Color.DeepSkyBlue
            Case 24
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label24.BackColor = Color.DeepSkyBlue
            Case 25
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label25.BackColor = Color.DeepSkyBlue
            Case 26
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label26.BackColor = Color.DeepSkyBlue
            Case 27
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label27.BackColor = Color.DeepSkyBlue
            Case 28
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label28.BackColor = Color.DeepSkyBlue
            ' Some cases carry notes on what the position stands for, but the code treats this
            ' case exactly like the others.
            Case 29 'set - odkaz
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label29.BackColor = Color.DeepSkyBlue
            Case 30
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label30.BackColor = Color.DeepSkyBlue
            Case 31
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label31.BackColor = Color.DeepSkyBlue
            Case 32
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label32.BackColor = Color.DeepSkyBlue
            Case 33
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label33.BackColor = Color.DeepSkyBlue
            Case 34
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label34.BackColor = Color.DeepSkyBlue
            Case 35
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label35.BackColor = Color.DeepSkyBlue
            Case 36
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label36.BackColor = Color.DeepSkyBlue
            Case 37 ' index záloky restart
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label37.BackColor = Color.DeepSkyBlue
            Case 38 'index záloky saveas správa záloh
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label38.BackColor = Color.DeepSkyBlue
            Case 39
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label39.BackColor = Color.DeepSkyBlue
            Case 40
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
                Label40.BackColor = Color.DeepSkyBlue
            ' Position 0 removes the highlight from every tagged control and colors nothing, so no
            ' position appears selected afterwards.
            Case 0
                For Each tlacitko As System.Windows.Forms.Control In Panel1.Controls
                    If InStr(tlacitko.Tag, "Popisok") Then tlacitko.BackColor = System.Drawing.Color.Transparent
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Opens the second form from Button9.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' ShowDialog shows Form2 modally, so this handler does not return and Form1 does not
        ' respond until that dialog is closed.
        Form2.ShowDialog()
    End Sub

    ''' <summary>
    ''' The column is read from dgR1.CurrentCell rather than from the event arguments. This relies
    ''' on the current cell still being the one whose edit just ended.
    ''' </summary>
    Private Sub dgR1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgR1.CellEndEdit
        ' Columns 1 to 4 and 6 are checked against the rest of the row. Edits in columns 0 and 5 go
        ' straight to clearing the status text.
        Select Case dgR1.CurrentCell.ColumnIndex ' kontrola dat po opuštění buňky, aktualizuje TstatusText
            Case 0
                ' nebude mi, možná používat jako atribut
            Case 1
                ' The time check receives the grid plus the column-0 value of the edited row as a
                ' second argument. For example, finishing an edit in row 3, column 1 passes
                ' dgR1(0, 3).Value.
                Module2.KontrolaČasu(dgR1, dgR1(0, dgR1.CurrentCell.RowIndex).Value)
            Case 2
                ' The output, share and value checks for columns 2 to 4 receive only the grid,
                ' with no row index or cell value passed in.
                Module2.Kontrolavýstupu(dgR1)
            Case 3
                Module2.KontrolaAkcie(dgR1)
            Case 4
                Module2.KontrolaHodnoty(dgR1)
            Case 5
                ' nebude mi, možná používat jako attribut
            Case 6
                ' Column 6 follows the same pattern as column 1 and also passes the column-0 value
                ' of the edited row to the days check.
                Module2.KontrolaDní(dgR1, dgR1(0, dgR1.CurrentCell.RowIndex).Value)
        End Select
        ' This line runs after whichever check ran, and also for columns 0 and 5. It runs as well
        ' for any column index above 6, since no Case matches those columns.
        Tstatus1.Text = ""
    End Sub

    ''' <summary>
    ''' This handler mirrors dgR1_CellEndEdit column for column for the second grid. Any change to
    ''' one column mapping needs the same change here so that both grids are checked alike.
    ''' </summary>
    Private Sub dgR2_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgR2.CellEndEdit
        Select Case dgR2.CurrentCell.ColumnIndex ' kontrola dat po opuštění buňky, aktualizuje TstatusText
            Case 0
                ' nebude mi, možná používat jako atribut
            Case 1
                ' As in the first grid, the time check receives the column-0 value of the row
                ' being edited in dgR2.
                Module2.KontrolaČasu(dgR2, dgR2(0, dgR2.CurrentCell.RowIndex).Value)
            Case 2
                Module2.Kontrolavýstupu(dgR2)
            Case 3
                Module2.KontrolaAkcie(dgR2)
            Case 4
                Module2.KontrolaHodnoty(dgR2)
            Case 5
                ' nebude mi, možná používat jako attribut
            Case 6
                ' The days check for dgR2 gets the column-0 value of the edited row, just as
                ' column 1 does.
                Module2.KontrolaDní(dgR2, dgR2(0, dgR2.CurrentCell.RowIndex).Value)
        End Select
        ' The status text is cleared after every edit in dgR2, whichever column was edited and
        ' whether or not a check ran.
        Tstatus1.Text = ""
    End Sub

End Class
