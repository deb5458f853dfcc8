Imports SellaVia

Public Class PrintOption

    Sub New()
        ' The fallback is the culture name from its fourth character on, for example "de-CH" gives
        ' "CH" (the invariant culture, as under Mono without a locale, gives ""). It is passed as the
        ' default for the Culture/Address setting.
        Address = Setting.GetValue(Of String)("Culture", "Address", Mid(Threading.Thread.CurrentThread.CurrentCulture.Name, 4))
    End Sub

    Public Input As Boolean = True
    Public Statics As Boolean = True
    Public Graphic As Boolean = True

    Property Address As String

    Property InternalForcesLoadCase As Boolean = True
    Property InternalForcesLoadCombi As Boolean = True
    Property DeformationLoadCombi As Boolean = False

    Public RegularDrawing As Boolean = True
    Public OptimizedForFax As Boolean = False
    Public ColorBlackWhite As Boolean = False

End Class
