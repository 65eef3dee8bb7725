''' <summary>
''' Import Tag Bucket.
''' </summary>
Public Class frmImportTagBucket
    Inherits System.Windows.Forms.Form

End Class
