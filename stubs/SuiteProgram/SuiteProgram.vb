' Stand-in for the suite's programs that the menu updates and starts (DradariaOLFnet.exe, DradariaREDnet.exe,
' DradariaLONnet.exe, DradariaRECEPTnet.exe, VReceptResearch.exe, VMedlemsreg.exe), which are not in this
' repository: copied under any of those names and started, it shows its own file name in a window.
Public Class SuiteProgram
    Inherits Form

    Public Sub New()
        Text = IO.Path.GetFileName(Application.ExecutablePath)
        Controls.Add(New Label With {.Text = Text, .AutoSize = True, .Location = New Point(20, 20)})
    End Sub
End Class
