Imports Xunit

<CollectionDefinition("MainWindow", DisableParallelization:=True)>
Public Class MainWindowCollection
    Implements ICollectionFixture(Of MainWindowFixture)
End Class

''' <summary>
''' One main window for all tests of the collection: frmMain's data, calculation and BRAData are
''' singletons the window subscribes to, as in the program.
''' </summary>
Public Class MainWindowFixture
    Implements IDisposable

    Friend Window As MainWindow

    Public Sub New()
        ' The program's texts and numbers are German (culture names such as "de-DE" are expected).
        UiThread.Run(Sub()
                         Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                         Window = New MainWindow()
                     End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Window.Dispose()
    End Sub
End Class
