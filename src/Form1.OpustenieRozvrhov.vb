Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub dgR1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgR1.Leave

        ' Skip clearing when focus moved to either move button, so those buttons still act on the
        ' cells selected in this grid. The button is tested as the form's ActiveControl: under Mono
        ' it is not yet Focused when Leave is raised. All four Leave handlers keep this rule.
        If ActiveControl IsNot cbDolu And ActiveControl IsNot cbHore Then
            ' Unselect any selected dgcells
            If Me.dgR1.SelectedCells.Count > 0 Then
                ' Declared without a type, so dgcell is Object and setting Selected is late-bound;
                ' this compiles only with Option Strict Off.
                Dim dgcell
                For Each dgcell In dgR1.SelectedCells
                    dgcell.Selected = False
                Next
            End If
        End If
    End Sub

    Private Sub dgR2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgR2.Leave
        ' Same rule as dgR1_Leave.
        If ActiveControl IsNot cbDolu And ActiveControl IsNot cbHore Then
            ' Unselect any selected dgcells
            If Me.dgR2.SelectedCells.Count > 0 Then
                Dim dgcell
                For Each dgcell In dgR2.SelectedCells
                    dgcell.Selected = False
                Next
            End If
        End If
    End Sub

    Private Sub dgR3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgR3.Leave
        ' Same rule as dgR1_Leave.
        If ActiveControl IsNot cbDolu And ActiveControl IsNot cbHore Then
            ' Unselect any selected dgcells
            If Me.dgR3.SelectedCells.Count > 0 Then
                Dim dgcell
                For Each dgcell In dgR3.SelectedCells
                    dgcell.Selected = False
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same rule as dgR1_Leave.
    ''' </summary>
    Private Sub dgR4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgR4.Leave
        If ActiveControl IsNot cbDolu And ActiveControl IsNot cbHore Then
            ' Unselect any selected dgcells
            If Me.dgR4.SelectedCells.Count > 0 Then
                Dim dgcell
                For Each dgcell In dgR4.SelectedCells
                    dgcell.Selected = False
                Next
            End If
        End If
    End Sub


End Class
