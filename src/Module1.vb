''' <summary>
''' Holds four shared Long values that Procesi and frmSave read on load to center themselves, using
''' Vrh and Lijevo as top and left offsets and Visina and Sirina as the height and width they center
''' within.
''' </summary>
Module Module1
    Public Vrh, Lijevo, Sirina, Visina As Long
End Module
