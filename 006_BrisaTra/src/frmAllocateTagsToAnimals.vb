''' <summary>
''' Allocate Tags To Animals.
''' </summary>
Public Class frmAllocateTagsToAnimals
    Inherits System.Windows.Forms.Form

End Class
