Partial Module basVerifyTags

    ''' <summary>
    ''' Loads the breed table IsInvalidBreed checks against from DAT\CATBREED.DAT, laid out like
    ''' CATCPH.DAT and CATTAGS.DAT: the number of breeds, then for each breed its code and 1 when
    ''' it is a beef breed (0 otherwise).
    ''' </summary>
    Public Sub Init_Breed()
        Dim F As Short = FreeFile()
        Dim I As Short

        FileOpen(F, PROG_PATH & "DAT\CATBREED.DAT", OpenMode.Input)
        Input(F, NoOfBreedFormats)
        ReDim BR(NoOfBreedFormats, 2)
        For I = 1 To NoOfBreedFormats
            Input(F, BR(I, 1))
            Input(F, BR(I, 2))
        Next
        FileClose(F)

    End Sub

End Module
