''' <summary>
''' Starts the program as its start command does: the main window loads, and the trial dialog
''' that it shows is answered with Evaluate inside the trial.
''' </summary>
Public Module Program
    ''' <summary>The main window, shown behind the trial check.</summary>
    Public Function Start() As elroren.frm_mdides
        Dim main As elroren.frm_mdides = elroren.My.MyProject.Forms.frm_mdides
        If Not main.Visible Then
            Ui.OnForm = Sub(f) If TypeOf f Is elroren.RegForm Then CType(f, elroren.RegForm).btnEvaluate.PerformClick()
            Ui.Drive(Sub() main.Show())
        End If
        Return main
    End Function
End Module
