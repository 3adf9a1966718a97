Public Class StartTests
    <Fact>
    Public Sub StartShowsTheConversionViewAndTheInventorVersion()
        Dim f = Ui.Main
        Ui.Run(Sub()
                   Assert.Equal("ToDoT", f.Text)
                   Assert.True(f.Visible)
                   Assert.Equal("Inventor version: 2014 SP 2", f.infoInventorVersion.Caption)
                   Assert.True(f.conversioniRibbonPageGroup.Visible)
                   Assert.False(f.manualRibbonPageGroup.Visible)
               End Sub)
    End Sub
End Class
