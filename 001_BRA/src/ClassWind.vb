' Turns a position's wind input into two stored values, wd and ws, which the base Wind class
' exposes read-only. WindDirect takes them straight from the input. WindDIN builds them from table
' coefficients picked by wind area and height above ground. WindSIA builds them from a topography
' factor derived from ground category and height, times the input cp values and qp0. Each subclass
' fills the protected fields once in its constructor.
Imports BRACalc
Imports SellaVia.Data
Imports UtilCSharp

<Serializable> _
Public Class Wind
	Protected locWd As Double
	Protected locWs As Double

	Public ReadOnly Property wd As Double
		Get
			Return locWd
		End Get
	End Property

	Public ReadOnly Property ws As Double
		Get
			Return locWs
		End Get
	End Property

End Class

<Serializable> _
Public Class WindDirect
	Inherits Wind

	Public Sub New(ByVal DataElement As Data_Element)

		Dim lWind As Data_Wind = DataElement.Wind

		locWd = lWind.wd
		' ws is stored with the sign of the input value flipped.
		locWs = -lWind.ws

	End Sub

End Class

<Serializable> _
Public Class WindDIN
	Inherits Wind
	Private _cpD As Double
	Private _cpS As Double
	Private _q As Double


	Public Sub New(ByVal DataElement As Data_Element)

		Dim lWind As Data_WindDIN = DataElement.Wind

		_cpD = 1.0
		' A WindArea value matching neither case leaves _cpS at 0, so ws becomes 0.
		Select Case lWind.WindArea
			Case Data_WindDIN.eWindArea.normal
				_cpS = -0.7
			Case Data_WindDIN.eWindArea.edge
				_cpS = -2.0
		End Select

		' A height class matching no case leaves _q at 0, which makes both wd and ws 0.
		Select Case lWind.HeightOverGround
			Case Data_WindDIN.eHeightOverGround.To8
				_q = 0.5
			Case Data_WindDIN.eHeightOverGround.To20
				_q = 0.8
			Case Data_WindDIN.eHeightOverGround.To100
				_q = 1.1
			Case Data_WindDIN.eHeightOverGround.Gr100
				_q = 1.3
		End Select

		' Example: edge area, height To20 gives wd = 1.0 * 0.8 = 0.8 and ws = -2.0 * 0.8 = -1.6.
		locWd = _cpD * _q
		locWs = _cpS * _q

	End Sub

End Class

<Serializable> _
Public Class WindSIA
	Inherits Wind
	Public Sub New(ByVal DataElement As Data_Element)

		'Wind

		Dim locType As Type = Me.GetType
		Dim lWind As Data_WindSIA = DataElement.Wind

		Dim locIeff_ As Double
		Dim locC As Double
		Dim locT As Double 'Topographiefaktor
		Dim locZ As Double = lWind.z
		Dim defGelaendekategorie As Data_WindSIA.eGroundCategory = lWind.GroundCategory
		' Category IV above z = 30 takes the category III constants.
		If defGelaendekategorie = Data_WindSIA.eGroundCategory.IV And lWind.z > 30 Then defGelaendekategorie = Data_WindSIA.eGroundCategory.III

		Select Case defGelaendekategorie
			Case Data_WindSIA.eGroundCategory.II
				locIeff_ = 300
				locC = 0.16
			Case Data_WindSIA.eGroundCategory.IIa
				locIeff_ = 380
				locC = 0.19
			Case Data_WindSIA.eGroundCategory.III
				locIeff_ = 450
				locC = 0.23
			Case Data_WindSIA.eGroundCategory.IV
				locIeff_ = 526
				locC = 0.3
		End Select


		' The lower bound on z is chosen from the category as entered, before the switch above: 10
		' for IV, 5 for the rest.
		If lWind.GroundCategory = Data_WindSIA.eGroundCategory.IV Then
			If locZ < 10 Then locZ = 10
		Else
			If locZ < 5 Then locZ = 5
		End If

		' Example: category II, z = 5 gives (5/300)^0.16 ≈ 0.519, plus 0.375 ≈ 0.894, squared ≈
		' 0.800, times 1.6 ≈ 1.28.
		locT = 1.6 * ((locZ / locIeff_) ^ locC + 0.375) ^ 2.0

		locWd = locT * lWind.cp_P * lWind.qp0
		locWs = -locT * lWind.cp_S * lWind.qp0

	End Sub



End Class
