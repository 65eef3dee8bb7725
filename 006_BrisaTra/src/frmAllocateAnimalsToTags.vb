''' <summary>
''' Allocate Animals to Tags: the tags the reader read ([Anilog New Tags]) given to the animals they belong
''' to, the way Allocate Tags to Animals gives the Tag Bucket's.
''' </summary>
Public Class frmAllocateAnimalsToTags
    Inherits frmAllocateTagsToAnimals

    Public Sub New()
        Source = "Anilog New Tags"
        Me.Text = "Allocate Animals to Tags"
    End Sub
End Class
