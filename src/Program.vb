''' <summary>
''' Starts the Windows Forms message loop with a new FamilyForm as the main window; the program ends
''' when that form closes.
''' </summary>
Module Program
    Sub Main()
        Application.Run(New FamilyForm)
    End Sub
End Module
