''' <summary>
''' Holds the four fonts used for result pages and keeps them in the SellaVia settings store under
''' "PageResult\Font". The constructor loads them at once, replacing the field defaults.
''' SaveSettings writes each font as a "name; size; style; unit" string, and LoadSettingFont reads
''' that string back. SetDefaultValues only resets the fields in memory, so SaveSettings must follow
''' it for the reset to last. Clone is shallow, so a copy shares the original's Font objects until a
''' property is assigned.
''' </summary>
Public Class PageResultOptions
	Implements ICloneable

	Private _TextFont As Font = New Font("Arial", 10)
	Private _TableFont As Font = New Font("Arial", 8)
	Private _GraphicFont As Font = New Font("Arial", 7)
	Private _DetailGraphicFont As Font = New Font("Arial", 10)

	Public Property TextFont() As Font
		Get
			Return _TextFont
		End Get

		Set(ByVal Value As Font)
			_TextFont = Value
		End Set
	End Property

	Public Property GraphicFont() As Font
		Get
			Return _GraphicFont
		End Get

		Set(ByVal Value As Font)
			_GraphicFont = Value
		End Set
	End Property

	Public Property DetailGraphicFont() As Font
		Get
			Return _DetailGraphicFont
		End Get

		Set(ByVal Value As Font)
			_DetailGraphicFont = Value
		End Set
	End Property

	Public Property TableFont() As Font
		Get
			Return _TableFont
		End Get

		Set(ByVal Value As Font)
			_TableFont = Value
		End Set
	End Property

	Public Function Clone() As Object Implements System.ICloneable.Clone
		' MemberwiseClone copies the Font references, not the fonts, so both instances point at
		' the same Font objects.
		Return Me.MemberwiseClone
	End Function

	Public Sub New()
		MyBase.New()
		' This replaces the fonts made by the field initializers with the stored values, or with
		' the per-member defaults.
		LoadSettings()
	End Sub

	''' <summary>
	''' Ripristina le impostazioni iniziali di stampa
	''' </summary>
	''' <remarks>
	''' </remarks>
	Public Sub SetDefaultValues()

		_TextFont = New Font("Arial", 10)
		_TableFont = New Font("Arial", 8)
		_GraphicFont = New Font("Arial", 7)
		' Nothing is written to the settings store here, so a later LoadSettings brings the saved
		' fonts back.
		_DetailGraphicFont = New Font("Arial", 10)

	End Sub

	''' <summary>
	''' Salva le impostazioni correnti
	''' </summary>
	''' <remarks>
	''' </remarks>
	Public Sub SaveSettings()
		SaveSettingFont("TextFont", _TextFont)
		SaveSettingFont("TableFont", _TableFont)
		SaveSettingFont("GraphicFont", _GraphicFont)
		SaveSettingFont("DetailGraphicFont", _DetailGraphicFont)
	End Sub

	''' <summary>
	''' Legge le impostazioni in memoria
	''' </summary>
	''' <remarks>
	''' Se mancano delle impostazioni in memoria verranno utilizzate quelle di default
	''' </remarks>
	Public Sub LoadSettings()
		_TextFont = LoadSettingFont("TextFont", "Arial", 10)
		_TableFont = LoadSettingFont("TableFont", "Arial", 8)
		_GraphicFont = LoadSettingFont("GraphicFont", "Arial", 7)
		_DetailGraphicFont = LoadSettingFont("DetailGraphicFont", "Arial", 10)
	End Sub

	Private Function LoadSettingFont(ByVal memberName As String, ByVal fontName As String, ByVal fontSize As Single) As Font
		Dim returnFont As Font
		' The fallback string has the same layout that SaveSettingFont writes: style 0 is
		' FontStyle.Regular and unit 3 is GraphicsUnit.Point.
		Dim sc As String = SellaVia.Setting.GetValue("PageResult\Font", memberName, String.Format("{0}; {1}; 0; 3", fontName, fontSize))
		Try
			Dim splitted() As String = sc.Split(";"c)
			' Size, style and unit are trimmed before conversion, while the name is used as split.
			' Fewer than four parts or any failed conversion lands in the Catch.
			returnFont = New Font(splitted(0), CType(splitted(1).Trim, Single), CType(splitted(2).Trim, FontStyle), CType(splitted(3).Trim, GraphicsUnit))
		Catch
			' The fallback is always Arial 10, even for members whose default size is 8 or 7.
			returnFont = New Font("Arial", 10)
		End Try
		LoadSettingFont = returnFont

	End Function

	Private Sub SaveSettingFont(ByVal memberName As String, ByVal currentFont As Font)
		Dim fs As String = currentFont.Name
		fs &= "; " & currentFont.Size.ToString
		' Style and unit are saved as integers so that the CType back to the enums in
		' LoadSettingFont can parse them.
		fs &= "; " & CInt(currentFont.Style).ToString
		fs &= "; " & CInt(currentFont.Unit).ToString
		SellaVia.Setting.SetValue("PageResult\Font", memberName, fs)
	End Sub

End Class
