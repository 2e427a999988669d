''' <summary>
''' Stores the checked radio option's model string in the shared strModel and closes the dialog;
''' with neither option checked, nothing changes and the form stays open.
''' </summary>
Public Class Model

    Private Sub btWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btWrite.Click
        If Me.rdoModelS70.Checked Then
            strModel = "DJ-DPS70"
            Me.Close()
        ElseIf Me.rdoModelBU70D.Checked Then
            strModel = "DJ-BU70D"
            Me.Close()
        Else

        End If

    End Sub

End Class
