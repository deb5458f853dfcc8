Partial Class frmInput
    Inherits System.Windows.Forms.Form

    Friend WithEvents neDeltaT As SellaVia.Windows.NumEdit
    Friend WithEvents lblDeltaTemp As System.Windows.Forms.Label
    Friend WithEvents btnWindCalc As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents neDistancePressuresupport As SellaVia.Windows.NumEdit
    Friend WithEvents lbl_DistancePressuresupport As System.Windows.Forms.Label
    Friend WithEvents neConcreteDensity As SellaVia.Windows.NumEdit
    Friend WithEvents lblConcreteDensity As System.Windows.Forms.Label
    Friend WithEvents cbDoubleAnchors As System.Windows.Forms.CheckBox
    Friend WithEvents ImgMnuList As System.Windows.Forms.ImageList
End Class
