''' <summary>
''' Shows a flash card on the shared networkflashcard text, then checks that its close button clears
''' the global blncheckisformopen flag.
''' </summary>
Public Class FlashCardTests
    <Fact>
    Public Sub ShowsTheFlashCardTextAndClearsTheOpenFlagOnClose()
        networkflashcard = "A router forwards packets between networks."
        blncheckisformopen = True
        Dim card As New frmflashcard
        card.Show()
        Assert.Equal(networkflashcard, card.txtexpln.Text)
        card.butclose.PerformClick()
        Assert.False(blncheckisformopen)
    End Sub
End Class
