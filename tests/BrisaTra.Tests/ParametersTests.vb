Imports BrisaTra

' Business Parameters (frmParameters) opened from the tree of the started program: its text boxes and official-tag
' check; and the holding and tag formats the checks read from DAT\CATCPH.DAT and DAT\CATTAGS.DAT.
Partial Public Class StartTests

    <Fact>
    Public Sub BusinessParameters_ANumberTypedIsFormatted_ClosingAsksToSave_SavedValuesAndTagChecks()
        Dim db = MakeBusiness(1, "Home Farm")
        Dim cowValue = Query(db, "SELECT * FROM [Misc Values]").Rows(0)("Cow Value")

        Dim seen = Run("parameters")

        Assert.Equal({"typed=1234", "reopened=" & Format(cowValue, "###0"), "errors=|Invalid Official Tag",
                      "seen=frmParameters", "seen=Save Changes ?", "seen=frmParameters"},
                     seen.Where(Function(s) s Like "typed=*" Or s Like "reopened=*" Or s Like "errors=*" Or s Like "seen=*").Skip(1))
        Dim misc = Query(db, "SELECT * FROM [Misc Values]").Rows(0)
        Assert.Equal({43.0F, cowValue}, {misc("Male Calf Weight"), misc("Cow Value")})
        Assert.Equal({"UK123456100001", "UK123456200001"}, Query(db, "SELECT * FROM [Herd Numbers] ORDER BY [Code]").Rows.Cast(Of DataRow).Select(Function(r) Trim(r("Desc"))))
    End Sub

    <Fact>
    Public Sub HoldingAndTagFormats_UKHoldingAndTagsPass_OthersFail()
        PROG_PATH = ""

        Assert.False(IsInvalidHolding("12/345/6789", 1, 99))
        Assert.True(IsInvalidHolding("12/345/678", 1, 99))
        ' UK9 tags carry their check digit last, one or two above the remainder; older tags a space before it.
        Assert.False(IsInvalidTag("UK912345678905", 1, 99))
        Assert.True(IsInvalidTag("UK912345678904", 1, 99))
        Assert.False(IsInvalidTag("UK123456 700001", 1, 99))
    End Sub

End Class
