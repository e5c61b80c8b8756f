Partial Module modNexusCalc

    Private Sub Class_Terminate_Renamed()
        ' releases the shared utility object made with the module
        u = Nothing
    End Sub

End Module
