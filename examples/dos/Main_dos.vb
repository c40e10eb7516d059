' Example: opens F_fop_dos as a program that uses it would.
Module Main_dos
    Sub Main()
        System.Windows.Forms.Application.Run(New EvreRio.F_fop_dos)
    End Sub
End Module
