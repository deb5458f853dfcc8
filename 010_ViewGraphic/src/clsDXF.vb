Imports System.Math

''' <summary>
''' Writes a DXF file line by line. With a header, call DXF_Start(…, 1), then DXF_Limiten,
''' DXF_Layer, the entity writers and DXF_Close. Without a header, call DXF_Start(…, 0), the entity
''' writers and DXF_Close. The colour constants are AutoCAD Color Index numbers for group code 62.
''' </summary>
Public Class clsDXF
  ''' <summary>
  ''' Every user of this shared instance shares one m_FileNum, so exports through it must not
  ''' overlap.
  ''' </summary>
  Public Shared Obj As New clsDXF
  '------- Farbingabe
  Public Const DXF_Rot As Byte = 1
  Public Const DXF_Gelb As Byte = 2
  Public Const DXF_Grun As Byte = 3
  Public Const DXF_Cyan As Byte = 4
  Public Const DXF_blau As Byte = 5
  Public Const DXF_Magenta As Byte = 6
  Public Const DXF_Weiss As Byte = 7
  Public Const DXF_Grau As Byte = 8
  Public Const DXF_HGrau As Byte = 9
  '-------- Abstand für mehrzeilige Texte
  Public Const DXF_ML_Abst As Byte = 7

  ''' <summary>
  ''' File number from FreeFile, used by every writer, so one instance writes one file at a time
  ''' between DXF_Start and DXF_Close.
  ''' </summary>
  Dim m_FileNum As Integer

  '---------------------------------------
  'Größenangaben
  Public DXF_BemassHohe As Single         'Texthöhe der Bemaßungstexte
  Private DXF_LayerName As String         'Layer für die Bemaßung

  '---------------------------------------------------------------------------------------------
  'Prozedur eröffnet das DXF-File auf Lauert der Fileanbindung über die Funktionen:
  '           PrintLine(FileNumm,Inhalt)
  '           Kennung = 0 (Start des Datenteils in DXF-File)
  '           Kennusng = 1 Start des Headers in DXF-File
  '---------------------------------------------------------------------------------------------
  Function DXF_Start(ByVal FileName As String, ByVal Kennung As Byte) As Boolean
    Dim ret As Boolean
    Dim e As Exception

    '----------------------------Ports öffnen------------------------------------------------
    m_FileNum = FreeFile()
    ret = True

    Try
      ' OpenMode.Output creates the file or overwrites an existing one. After a False return,
      ' m_FileNum names no open file, so callers must not use the other writers.
      FileOpen(m_FileNum, FileName, OpenMode.Output, OpenAccess.Write)

      ' DXF is a list of group code and value pairs, one per line. Every writer here ends with a
      ' "0", so the next writer can begin with an entity or section name. Dropping that trailing
      ' "0" or adding a second one shifts every later pair.
      PrintLine(m_FileNum, "0")
      PrintLine(m_FileNum, "SECTION")
      PrintLine(m_FileNum, "2")
      ' Kennung 0 opens ENTITIES for drawing straight away. Kennung 1 opens HEADER and ends with
      ' the "9" that DXF_Limiten's first variable needs, so DXF_Limiten must follow directly. Any
      ' other Kennung leaves code 2 without a section name.
      If Kennung = 0 Then
        PrintLine(m_FileNum, "ENTITIES")
        PrintLine(m_FileNum, "0")
      ElseIf Kennung = 1 Then
        PrintLine(m_FileNum, "HEADER")
        PrintLine(m_FileNum, "9")
      End If

    Catch e
      MessageBox.Show(e.Message)
      ret = False
    End Try
    DXF_Start = ret
  End Function
  '-------------------------Darstellungsgrenzenvorgabe-----------------------------------------
  'MinX, MaxX, MinY und MaxY geben den kleinste bzw. Größten wert für X bzw. Y an
  '--------------------------------------------------------------------------------------------
  'Prozedur gibt die darzustellenden Grenzen der Daten in das aufpgemachte DXF-File aus
  '--------------------------------------------------------------------------------------------
  Sub DXF_Limiten(ByVal MinX As Single, ByVal MaxX As Single, ByVal MinY As Single, ByVal MaxY As Single)
    'Sollte nur einmal zuu Beginn einer Graphikbeschreibung ausgegeben werden
    'und wird hintereinander einscanniert

    PrintLine(m_FileNum, "$EXTMIN")
    ' The "9" before $EXTMIN comes from DXF_Start(…, 1). $EXTMIN and $EXTMAX carry x, y and z;
    ' $LIMMIN and $LIMMAX carry only x and y.
    PrintLine(m_FileNum, "10")
    PrintLine(m_FileNum, Str(MinX))
    PrintLine(m_FileNum, "20")
    PrintLine(m_FileNum, Str(MinY))
    PrintLine(m_FileNum, "30")
    PrintLine(m_FileNum, "0.0")

    PrintLine(m_FileNum, "9")
    PrintLine(m_FileNum, "$EXTMAX")
    PrintLine(m_FileNum, "10")
    PrintLine(m_FileNum, Str(MaxX))
    PrintLine(m_FileNum, "20")
    PrintLine(m_FileNum, Str(MaxY))
    PrintLine(m_FileNum, "30")
    PrintLine(m_FileNum, "0.0")

    PrintLine(m_FileNum, "9")
    PrintLine(m_FileNum, "$LIMMIN")
    PrintLine(m_FileNum, "10")
    PrintLine(m_FileNum, Str(MinX))
    PrintLine(m_FileNum, "20")
    PrintLine(m_FileNum, Str(MinY))
    PrintLine(m_FileNum, "9")
    PrintLine(m_FileNum, "$LIMMAX")
    PrintLine(m_FileNum, "10")
    PrintLine(m_FileNum, Str(MaxX))
    PrintLine(m_FileNum, "20")
    PrintLine(m_FileNum, Str(MaxY))
    PrintLine(m_FileNum, "9")
    PrintLine(m_FileNum, "$PSLTSCALE")
    PrintLine(m_FileNum, "70")
    PrintLine(m_FileNum, "1")
    PrintLine(m_FileNum, "0")
    ' ENDSEC closes the HEADER, so this sub runs once per file, and DXF_Layer must follow to open
    ' the next section.
    PrintLine(m_FileNum, "ENDSEC")
    PrintLine(m_FileNum, "0")
  End Sub
  '-------------------------Layerdefinition-----------------------------------------------------
  'Mit dem DXF-Format auf Kopie von AutoCAD R13 bedingt es sicht die Layerangaben am Beginn des
  'Daten gehteils und die eignetlichen Daten danach, das der DXF-Export lineweise stattfindet ist
  'das speichern der Daten in verschiedene Vektoren nötig
  '--------------------------------------------------------------------------------------------
  'Prozedur die benötigten Layer in den DATA-Bereich des DXF-Files einschreibt.
  '--------------------------------------------------------------------------------------------
  Sub DXF_Layer(ByVal NewLayer As String)
    DXF_LayerName = NewLayer
    ' The "0" before SECTION was left by DXF_Limiten. The table declares a count of 2 in group 70
    ' and holds layer 0 and NewLayer, both colour 7 with linetype CONTINUOUS. NewLayer also takes
    ' the dimension lines of DXF_Maßlinie.
    PrintLine(m_FileNum, "SECTION")
    PrintLine(m_FileNum, "2")
    PrintLine(m_FileNum, "TABLES")
    PrintLine(m_FileNum, "0")
    PrintLine(m_FileNum, "TABLE")
    PrintLine(m_FileNum, "2")
    PrintLine(m_FileNum, "LAYER")
    PrintLine(m_FileNum, "70")
    PrintLine(m_FileNum, "2")
    PrintLine(m_FileNum, "0")
    PrintLine(m_FileNum, "LAYER")
    PrintLine(m_FileNum, "2")
    PrintLine(m_FileNum, "0")
    PrintLine(m_FileNum, "70")
    PrintLine(m_FileNum, "0")
    PrintLine(m_FileNum, "62")
    PrintLine(m_FileNum, "7")
    PrintLine(m_FileNum, "6")
    PrintLine(m_FileNum, "CONTINUOUS")
    PrintLine(m_FileNum, "0")

    PrintLine(m_FileNum, "LAYER")
    PrintLine(m_FileNum, "2")
    PrintLine(m_FileNum, NewLayer)
    PrintLine(m_FileNum, "70")
    PrintLine(m_FileNum, "0")
    PrintLine(m_FileNum, "62")
    PrintLine(m_FileNum, "7")
    PrintLine(m_FileNum, "6")
    PrintLine(m_FileNum, "CONTINUOUS")
    PrintLine(m_FileNum, "0")
    PrintLine(m_FileNum, "ENDTAB")
    PrintLine(m_FileNum, "0")
    PrintLine(m_FileNum, "ENDSEC")
    PrintLine(m_FileNum, "0")

    ' Opens ENTITIES and leaves a "0" pending for the entity writers and DXF_Close.
    PrintLine(m_FileNum, "SECTION")
    PrintLine(m_FileNum, "2")
    PrintLine(m_FileNum, "ENTITIES")
    PrintLine(m_FileNum, "0")
  End Sub
  '-------------------------Ausgabe einer Linie----------------------------------------------
  'Layer gibt den Namen des Layers wieder in dem die Linie liegen soll
  'Farbe Angabe nach DXF_EXPLORER angabe normal 0-10 (bei 0 wird die RGB-Angabe verwendet)
  'x1,x2,y1,y2 geben das Fixpunktes Linien an an
  '--------------------------------------------------------------------------------------------
  'Ausgabeprozedur der Linieninformation in den DATA-Bereich des DXF-Files
  '--------------------------------------------------------------------------------------------
  Sub DXF_Line(ByVal Layer As String, _
               ByVal Farbe As Byte, _
               ByVal x1 As Double, _
               ByVal y1 As Double, _
               ByVal x2 As Double, _
               ByVal y2 As Double)

    PrintLine(m_FileNum, "LINE")
    PrintLine(m_FileNum, "8")
    PrintLine(m_FileNum, Layer)
    ' Without group 62 the entity takes its layer's colour, so Farbe 0 means by layer.
    If Farbe > 0 Then
      PrintLine(m_FileNum, "62")
      PrintLine(m_FileNum, Farbe)
    End If
    PrintLine(m_FileNum, "10")
    PrintLine(m_FileNum, Str(x1))
    PrintLine(m_FileNum, "20")
    PrintLine(m_FileNum, Str(y1))
    PrintLine(m_FileNum, "11")
    PrintLine(m_FileNum, Str(x2))
    PrintLine(m_FileNum, "21")
    PrintLine(m_FileNum, Str(y2))
    PrintLine(m_FileNum, "0")
  End Sub
  '-------------------------Ausgabe eines Rechtecks------------------------------------------
  'Layer gibt den Namen des Layers wieder in dem die Linie liegen soll
  'Farbe Angabe nach DXF_EXPLORER angabe normal 0-10 (bei 0 wird die RGB-Angabe verwendet)
  'x1,x2,y1,y2 geben das Fixpunktes Linien an an
  '--------------------------------------------------------------------------------------------
  'Ausgabeprozedur der Linieninformation in den DATA-Bereich des DXF-Files
  '--------------------------------------------------------------------------------------------
  Sub DXF_Rechteck(ByVal Layer As String, _
                   ByVal Farbe As Byte, _
                   ByVal x1 As Single, _
                   ByVal y1 As Single, _
                   ByVal l As Single, _
                   ByVal b As Single)
    ' Draws four separate LINE entities from corner (x1, y1) to the opposite corner (x1 + l, y1 +
    ' b). For x1 = 0, y1 = 0, l = 10, b = 5 the corners are (0, 0), (10, 0), (10, 5) and (0, 5). A
    ' negative l or b draws to the left or below.
    DXF_Line(Layer, Farbe, x1, y1, x1 + l, y1 + 0)
    DXF_Line(Layer, Farbe, x1 + l, y1, x1 + l, y1 + b)
    DXF_Line(Layer, Farbe, x1, y1 + b, x1 + l, y1 + b)
    DXF_Line(Layer, Farbe, x1, y1, x1, y1 + b)
  End Sub
  '-------------------------Ausgabe eines Punkts---------------------------------------------
  'Layer gibt den Namen des Layers wieder in dem die Linie liegen soll
  'Farbe Angabe nach DXF_EXPLORER angabe normal 0-10 (bei 0 wird die RGB-Angabe verwendet)
  'x1 und y1 geben das Fixpunktes Kreismittelpunktes an an
  '--------------------------------------------------------------------------------------------
  'Ausgabeprozedur der Punktinformation in den DATA-Bereich des DXF-Files
  '--------------------------------------------------------------------------------------------
  Sub DXF_Point(ByVal Layer As String, _
                ByVal Farbe As Byte, _
                ByVal x1 As Double, _
                ByVal y1 As Double)

    PrintLine(m_FileNum, "POINT")
    PrintLine(m_FileNum, "8")
    PrintLine(m_FileNum, Layer)
    If Farbe > 0 Then
      PrintLine(m_FileNum, "62")
      PrintLine(m_FileNum, Farbe)
    End If
    PrintLine(m_FileNum, "10")
    PrintLine(m_FileNum, Str(x1))
    PrintLine(m_FileNum, "20")
    PrintLine(m_FileNum, Str(y1))
    PrintLine(m_FileNum, "30")
    PrintLine(m_FileNum, "0")
    PrintLine(m_FileNum, "0")
  End Sub
  '-------------------------Ausgabe eines Kreises----------------------------------------------
  'Layer gibt den Namen des Layers wieder in dem die Linie liegen soll
  'Farbe Angabe nach DXF_EXPLORER angabe normal 0-10 (bei 0 wird die RGB-Angabe verwendet)
  'x1 und y1 geben das Fixpunktes Kreismittelpunktes an an
  'r den Radius des Bogens an
  '--------------------------------------------------------------------------------------------
  'Ausgabeprozedur der Kreisansicht nach DXF-Export des Files
  'Der Export berücksichtigung alle abwechselnden Nach-innen und Nach-aussen
  'geschlossen Kreisbögen versucht welchselwirkungen der Liniefueben zu minimalisieren
  '--------------------------------------------------------------------------------------------
  Sub DXF_Circle(ByVal Layer As String, _
                 ByVal Farbe As Byte, _
                 ByVal x1 As Double, _
                 ByVal y1 As Double, _
                 ByVal r As Double)

    PrintLine(m_FileNum, "CIRCLE")
    PrintLine(m_FileNum, "8")
    PrintLine(m_FileNum, Layer)
    If Farbe > 0 Then
      PrintLine(m_FileNum, "62")
      PrintLine(m_FileNum, Farbe)
    End If
    PrintLine(m_FileNum, "10")
    PrintLine(m_FileNum, Str(x1))
    PrintLine(m_FileNum, "20")
    PrintLine(m_FileNum, Str(y1))
    PrintLine(m_FileNum, "30")
    PrintLine(m_FileNum, "0")
    PrintLine(m_FileNum, "40")
    PrintLine(m_FileNum, Str(r))
    PrintLine(m_FileNum, "0")
  End Sub
  '-----------------------Drehungsfunktion----------------------------------------------------
  ' P0x,P0y sind hier die zu drehenden Startpunkte der Text da die Startpunkt der Text im Zumßsammenhang mit der Anfang größer AutoCAD Schreibfunktionen
  ' ein Fixpunkt sein kann
  'px, Py ist der PU nkt der gedreht werden soll
  'Winkel, der um den die P0x und P0y bezogenen System gedreht werden soll
  'Kennung: X oder Y je nach dem, welches Berechnungsergebniss erhalten werden soll
  '--------------------------------------------------------------------------------------------
  'Berechnungsprozedur zur Drehung eines Punktes
  'Wird als Untersprozedur vor allem vom Beschriftung drehen bei verwendung werden
  '--------------------------------------------------------------------------------------------
  Function Rotation(ByVal P0x As Double, ByVal P0y As Double, _
                    ByVal Px As Double, ByVal Py As Double, _
                    ByVal Winkel As Double, ByVal Kennung As String) As Double
    ' Berechne den X- oder Y- Punkt in Abhängigkeit des Winkels
    Dim RPunkt As Double
    Dim WPunkt As Double

    ' Winkel is in degrees; Cos and Sin need radians.
    WPunkt = ((Winkel) * PI) / 180
    ' Any Kennung other than "X", in any letter case, returns the Y value.
    If UCase(Kennung) = "X" Then
      ' With Py equal to P0y, as DXF_Text passes it, this turns (Px, Py) counterclockwise about
      ' (P0x, P0y). For example, pivot (0, 0), point (−10, 0) and 90° give (0, −10).
      RPunkt = P0x - (P0x - Px) * Cos(WPunkt) - (P0y - Py) * Sin(WPunkt)
    Else
      RPunkt = P0y - (P0x - Px) * Sin(WPunkt) + (P0y - Py) * Cos(WPunkt)
    End If
    Rotation = RPunkt
  End Function

  '--------------------------------Ausgabe einer Text---------------------------------------
  'Layer gibt den Namen des Layers wieder in dem die Linie liegen soll
  'Farbe Angabe nach DXF_EXPLORER angabe normal 0-10 (bei 0 wird die RGB-Angabe verwendet)
  'x1 und y1 geben das Fixpunktes Textedes Kreismittelpunktes an
  'WinkelText nur 0 Grad sonst wird die Drehmatix eingesetzt
  'Kennung: 0 = ohne Ausrichtung
  '         1 = mittige Ausrichtung
  '         2 = Rechte Kante Ausrichtung
  'CText der entgültige Text
  '--------------------------------------------------------------------------------------------
  'Ausgabeprozedur der Einzelkreisfragmentumsetzung in den DXF-Text
  '--------------------------------------------------------------------------------------------

  Sub DXF_Text(ByVal Layer As String, _
               ByVal Farbe As Byte, _
               ByVal x1 As Double, _
               ByVal y1 As Double, _
               ByVal TextHohe As Double, _
               ByVal Kennung As Byte, _
               ByVal Winkel As Double, _
               ByVal StrText As String)


    PrintLine(m_FileNum, "TEXT")
    PrintLine(m_FileNum, "8")
    PrintLine(m_FileNum, Layer)
    If Farbe > 0 Then
      PrintLine(m_FileNum, "62")
      PrintLine(m_FileNum, Farbe)
    End If
    PrintLine(m_FileNum, "10")
    Dim NeuX, NeuY As Double

    ' Only Kennung 0, 1 and 2 write a value after codes 10 and 20; any other value leaves each
    ' code without its value.
    If Kennung = 0 Then
      PrintLine(m_FileNum, Str(x1))
    ElseIf Kennung = 1 Then
      ' For centred text the insertion point moves back along the text direction by half the
      ' estimated width, at 0.91 × height per character. Ten characters of height 2.5 at 0° give
      ' x1 − 11.375. Readers that honour group 72 place the text by the 11/21 point written below.
      NeuX = Rotation(x1, y1, x1 - 0.91 * Len(StrText) / 2 * TextHohe, y1, Winkel, "X")
      PrintLine(m_FileNum, Str(NeuX))
    ElseIf Kennung = 2 Then
      ' Right-aligned text uses the full estimated width, 0.91 × height × number of characters.
      NeuX = Rotation(x1, y1, x1 - 0.91 * Len(StrText) * TextHohe, y1, Winkel, "X")
      PrintLine(m_FileNum, Str(NeuX))
    End If
    PrintLine(m_FileNum, "20")
    If Kennung = 0 Then
      PrintLine(m_FileNum, Str(y1))
    ElseIf Kennung = 1 Then
      NeuY = Rotation(x1, y1, x1 - 0.91 * Len(StrText) / 2 * TextHohe, y1, Winkel, "Y")
      PrintLine(m_FileNum, Str(NeuY))
    ElseIf Kennung = 2 Then
      NeuY = Rotation(x1, y1, x1 - 0.91 * Len(StrText) * TextHohe, y1, Winkel, "Y")
      PrintLine(m_FileNum, Str(NeuY))
    End If
    PrintLine(m_FileNum, "40")
    PrintLine(m_FileNum, Str(TextHohe))
    PrintLine(m_FileNum, "1")
    PrintLine(m_FileNum, StrText)
    ' Group 72 is the horizontal justification (1 centred, 2 right). The 11/21/31 alignment point
    ' is the caller's x1, y1, unrotated.
    If Kennung = 1 Or Kennung = 2 Then
      PrintLine(m_FileNum, "72")
      PrintLine(m_FileNum, Kennung)
      PrintLine(m_FileNum, "11")
      PrintLine(m_FileNum, Str(x1))
      PrintLine(m_FileNum, "21")
      PrintLine(m_FileNum, Str(y1))
      PrintLine(m_FileNum, "31")
      PrintLine(m_FileNum, "0.0")
    End If
    ' Group 50 is written only for angles more than 0.01 degrees from 0; otherwise the text keeps angle 0.
    ' The rotation of the insertion point above still uses Winkel as given.
    If Abs(Winkel) > 0.01 Then
      PrintLine(m_FileNum, "50")
      PrintLine(m_FileNum, Str(Winkel))
    End If
    PrintLine(m_FileNum, "0")

  End Sub
  '-------------------------Ausgabe eines Polylines----------------------------------------
  'Layer gibt den Namen des Layers wieder in dem die Linie liegen soll
  'Farbe Angabe nach DXF_EXPLORER angabe normal 0-10 (bei 0 wird die RGB-Angabe verwendet)
  'DXF-Polylines ist keine geschlossene Figur und kann als solche nicht verwendet werden.
  'es wird den Effekt nur mit Vertex-Punkte erreicht. Um alle Punkte anzugeben müssen mit
  'Aufruff der Prozedur DXF_Polyline_Insert_Punkt die Punkte angegeben und ausgegeben werden
  'Dazu muss diese Prozedur in jenem Fall wenn Fixpunkte auftreten müssen mehrfach aufgerufen
  'werden.
  '-----------------------------------------------------------------------------------------
  'Ausgabeprozedur der Polyline insert in den DXF-Daten
  '-----------------------------------------------------------------------------------------
  Sub DXF_Polyline_Start(ByVal Layer As String, _
                         ByVal Farbe As Byte)

    PrintLine(m_FileNum, "POLYLINE")
    PrintLine(m_FileNum, "8")
    PrintLine(m_FileNum, Layer)
    If Farbe > 0 Then
      PrintLine(m_FileNum, "62")
      PrintLine(m_FileNum, Farbe)
    End If
    ' Group 66 = 1 announces that VERTEX entities follow. Group 70 = 1 marks the polyline as
    ' closed, so the last vertex joins the first. The 10/20/30 point is a fixed zero.
    PrintLine(m_FileNum, "66")
    PrintLine(m_FileNum, "1")
    PrintLine(m_FileNum, "10")
    PrintLine(m_FileNum, "0.0")
    PrintLine(m_FileNum, "20")
    PrintLine(m_FileNum, "0.0")
    PrintLine(m_FileNum, "30")
    PrintLine(m_FileNum, "0.0")
    PrintLine(m_FileNum, "70")
    PrintLine(m_FileNum, "1")
    PrintLine(m_FileNum, "0")
  End Sub
  '-------------------------Ausgabe von Eckpunkten Polylines------------------------------------------
  'Layer gibt den Namen des Layers wieder in dem die Linie liegen soll
  'Farbe Angabe nach DXF_EXPLORER angabe normal 0-10 (bei 0 wird die RGB-Angabe verwendet)
  'x1 und y1 geben das Fixpunktes Kreismittelpunktes an an
  '--------------------------------------------------------------------------------------------
  ' Prozedur zur beim Verwenden der Polylines
  ' Ausgabeprozedur der Vertex Kord. in den DXF-Daten
  ' Muss während der Verwendung von DXF_Polyline_Start - DXF_Polyline_Ende
  ' mehrfach von DXF_Polyline_Start - DXF_Polyline_Ende
  ' mehrfach aufgerufen werden.
  '--------------------------------------------------------------------------------------------
  Sub DXF_Polyline_InsertPunkt(ByVal Layer As String, _
                               ByVal Farbe As Byte, _
                               ByVal x1 As Double, _
                               ByVal y1 As Double)
    ' Belongs between DXF_Polyline_Start and DXF_Polyline_Ende; vertices are joined in call order.
    PrintLine(m_FileNum, "VERTEX")
    PrintLine(m_FileNum, "8")
    PrintLine(m_FileNum, Layer)
    If Farbe > 0 Then
      PrintLine(m_FileNum, "62")
      PrintLine(m_FileNum, Farbe)
    End If
    PrintLine(m_FileNum, "10")
    PrintLine(m_FileNum, Str(x1))
    PrintLine(m_FileNum, "20")
    PrintLine(m_FileNum, Str(y1))
    PrintLine(m_FileNum, "30")
    PrintLine(m_FileNum, "0.0")
    PrintLine(m_FileNum, "0")
  End Sub
  '-------------------------Ausgabe des Polylineende---------------------------------------
  'Layer gibt den Namen des Layers wieder in dem die Linie liegen soll
  'Ausgabeprozedur der Polylineende Info in den DXF-Daten
  '-----------------------------------------------------------------------------------------
  Sub DXF_Polyline_Ende(ByVal Layer As String)

    ' SEQEND ends the vertex list begun by DXF_Polyline_Start and must come before any other
    ' entity.
    PrintLine(m_FileNum, "SEQEND")
    PrintLine(m_FileNum, "8")
    PrintLine(m_FileNum, Layer)
    PrintLine(m_FileNum, "0")
  End Sub
  '-------------------------Ausgabe eines Kreisbogen---------------------------------------
  'Layer gibt den Namen des Layers wieder in dem die Linie liegen soll
  'Farbe Angabe nach DXF_EXPLORER angabe normal 0-10 (bei 0 wird die RGB-Angabe verwendet)
  'x1 und y1 geben das Fixpunktes Kreisbogenmittelpunktes an an
  'r den Radius des Bogens an
  'Alfa1 das Startwinkel des Kreisbogens
  'Alfa2 das Endwinkel des Kreisbogens
  'Alfa1 und Alfa2 werden in Grad angegegeben und gehen von einem eigenen positiven Achsen -
  'system aus.
  '-----------------------------------------------------------------------------------------
  'Ausgabeprozedur der Kreisbogenkoordinaten in die DXF-Daten
  '-----------------------------------------------------------------------------------------
  Sub DXF_ARC(ByVal Layer As String, _
              ByVal Farbe As Byte, _
              ByVal x1 As Double, _
              ByVal y1 As Double, _
              ByVal r As Double, _
              ByVal Alfa1 As Double, _
              ByVal Alfa2 As Double)

    PrintLine(m_FileNum, "ARC")
    PrintLine(m_FileNum, "8")
    PrintLine(m_FileNum, Layer)
    If Farbe > 0 Then
      PrintLine(m_FileNum, "62")
      PrintLine(m_FileNum, Farbe)
    End If
    PrintLine(m_FileNum, "10")
    PrintLine(m_FileNum, Str(x1))
    PrintLine(m_FileNum, "20")
    PrintLine(m_FileNum, Str(y1))
    PrintLine(m_FileNum, "30")
    PrintLine(m_FileNum, "0")
    PrintLine(m_FileNum, "40")
    PrintLine(m_FileNum, Str(r))
    ' Angles are in degrees, and DXF draws the arc counterclockwise from group 50 to group 51.
    ' Swapping Alfa1 and Alfa2 therefore gives the complementary arc.
    PrintLine(m_FileNum, "50")
    PrintLine(m_FileNum, Str(Alfa1))
    PrintLine(m_FileNum, "51")
    PrintLine(m_FileNum, Str(Alfa2))
    PrintLine(m_FileNum, "0")
  End Sub

  '-------------------------Ausgabe einer normalen Messlinie-------------------------------------
  '-------------------------nur grob vorhanden - funktion noch nicht getestet
  ' x1 und y1 geben das Fixpunktes Bemaßungsstarpunktes an an
  'Darstellung der Vlaue auf der Messlinie, wobei die Messlinie ohne 3D-Effekt
  'nach der Norm ist geplant das Aussehen solcher Messlinie zu normieren
  '-----------------------------------------------------------------------------------------
  'Zeichen und Ausgabefunktion der Normalen Meslinie
  'Routine aktuell noch nicht getestet
  'benötig eingabein DXF_BemaßHöhe im Form def Verwendung der Funktion
  'berechnung erfolgt über Trigonometrische Funktionen
  '-----------------------------------------------------------------------------------------
  Sub DXF_Maßlinie(ByVal ML_Fakt As Double, _
                   ByVal P1x As Double, _
                   ByVal P1y As Double, _
                   ByVal P2x As Double, _
                   ByVal P2y As Double, ByVal mText As String)
    ' Only indices 1 to 13 are used; index 0 stays unused.
    Dim mX(13) As Double, mY(13) As Double
    Dim Hilf, Breite, Hoehe, L_Strich, S_Strich, pi_half, winkel, Dist, DXF_BemAbstand As Double
    Dim i As Byte

    'Grundabstand Aufbauen festlegen
    Breite = ML_Fakt * 7
    L_Strich = Breite * 0.425
    Hoehe = Breite
    S_Strich = Breite / 4
    pi_half = Breite / 2
    DXF_BemAbstand = 1.0 * ML_Fakt

    ''Drehwinkel des Strings
    winkel = Atan2((P2y - P1y), (P2x - P1x))
    ''Abstand der Punkte P1 und P2 ermitteln
    Dist = Sqrt((P2x - P1x) ^ 2 + (P2y - P1y) ^ 2)
    ''Punkte als String aufbauen und je nach Winkel einfügen
    ''Punkte aufbauen
    ''     1 Pkt ober P1 bzw. in der Mitte von P1 und P2 als Startpunkt
    mX(1) = P1x : mY(1) = P1y + Hoehe + Breite
    ''     2 Pkt Endpunkt für oberen Querstrich
    mX(2) = P1x + Dist : mY(2) = mY(1)
    ''     3 Pkt Endpunkt für P1'
    mX(3) = P1x : mY(3) = P1y + Hoehe
    ''     4 Pkt Endpunkt für P2'
    mX(4) = mX(2) : mY(4) = mY(3)
    ''     5 Pkt für L-Strich
    mX(5) = P1x : mY(5) = mY(1) + L_Strich
    ''     6 Pkt für L-Strich
    mX(6) = mX(2) : mY(6) = mY(5)
    ''     7 Pkt Start der oberen Pfeiles am Punkt P1
    mX(7) = P1x - S_Strich : mY(7) = mY(1)
    ''     8 Pkt Start der oberen Pfeiles am Punkt P2
    mX(8) = mX(2) + S_Strich : mY(8) = mY(1)
    ''     9 + 10 Pkt Linie vom oberen Striches P1 nach schräg
    mX(9) = P1x + Sqrt((pi_half / 2) ^ 2 / 2) : mY(9) = mY(1) - Sqrt((pi_half / 2) ^ 2 / 2)
    ' Sqrt((pi_half / 2) ^ 2 / 2) is pi_half / 2 divided by √2, the x and y offset for a 45° tick;
    ' it is 1.237 for pi_half 3.5. Each tick is therefore pi_half long and centred on the
    ' dimension line at P1 or P2.
    mX(10) = mX(2) + Sqrt((pi_half / 2) ^ 2 / 2) : mY(10) = mY(9)
    ''    11 + 12 Pkt Linie vom oberen Striches P2 nach schräg nach unte x-spiegelung
    mX(11) = P1x - Sqrt((pi_half / 2) ^ 2 / 2) : mY(11) = mY(1) + Sqrt((pi_half / 2) ^ 2 / 2)
    mX(12) = mX(2) - Sqrt((pi_half / 2) ^ 2 / 2) : mY(12) = mY(11)
    ''    13 Pkt für Plazierung des Textes am oberen Strich in der Mitte über (oder unter) dem Nullage
    mX(13) = mX(1) + Dist / 2
    ' Atan2 returns values from -π to π, so the ±4.7123889 bounds never exclude anything. The test
    ' is true exactly when the direction from P1 to P2 points left of vertical (|winkel| > about
    ' 1.5708). The text then moves to the other side of the dimension line.
    If winkel >= -4.7123889 And winkel < -1.5708 Or _
       winkel <= 4.7123889 And winkel > 1.5708 Then
      mY(13) = mY(1) + DXF_BemAbstand
    Else
      mY(13) = mY(1) - DXF_BemAbstand
    End If

    '-- Drehung aller Punkte
    For i = 1 To 13
      Hilf = mX(i)
      ' Hilf keeps the unrotated X, because mX(i) is overwritten on this line before the next line
      ' still needs its original value.
      mX(i) = P1x - (P1x - mX(i)) * Cos(winkel) - (P1y - mY(i)) * Sin(winkel)
      mY(i) = P1y - (P1x - Hilf) * Sin(winkel) + (P1y - mY(i)) * Cos(winkel)
    Next
    DXF_Line(DXF_LayerName, 0, mX(7), mY(7), mX(8), mY(8))
    DXF_Line(DXF_LayerName, 0, mX(3), mY(3), mX(5), mY(5))
    DXF_Line(DXF_LayerName, 0, mX(4), mY(4), mX(6), mY(6))
    DXF_Line(DXF_LayerName, 0, mX(9), mY(9), mX(11), mY(11))
    DXF_Line(DXF_LayerName, 0, mX(10), mY(10), mX(12), mY(12))
    If winkel >= -4.7123889 And winkel < -1.5708 Or winkel <= 4.7123889 And winkel > 1.5708 Then
      ' For leftward directions the text angle is the direction in degrees minus 180, so the text
      ' stays upright; a direction of 180° gives a text angle of 0°.
      DXF_Text(DXF_LayerName, 0, mX(13), mY(13), DXF_BemassHohe * ML_Fakt, 1, (winkel * 180 / PI) - 180, mText)
    Else
      ' Text height is DXF_BemassHohe × ML_Fakt. The text is centred (Kennung 1) on point 13, the
      ' midpoint of the dimension line offset by DXF_BemAbstand.
      DXF_Text(DXF_LayerName, 0, mX(13), mY(13), DXF_BemassHohe * ML_Fakt, 1, (winkel * 180 / PI), mText)
    End If
  End Sub
  '-----------------------Ausgabe eienes Kreisbogen----------------------------------------------------
  Sub DXFARC(ByVal Layer As String, _
             ByVal Farbe As Byte, _
             ByVal X1 As Double, _
             ByVal Y1 As Double, _
             ByVal r As Double, _
             ByVal Alfa1 As Double, _
             ByVal Alfa2 As Double)

    ' Writes the same ARC record as DXF_ARC.
    PrintLine(m_FileNum, "ARC")
    PrintLine(m_FileNum, "8")
    PrintLine(m_FileNum, Layer)
    If Farbe > 0 Then
      PrintLine(m_FileNum, "62")
      PrintLine(m_FileNum, Farbe)
    End If

    PrintLine(m_FileNum, "10")
    PrintLine(m_FileNum, Str(X1))
    PrintLine(m_FileNum, "20")
    PrintLine(m_FileNum, Str(Y1))
    PrintLine(m_FileNum, "30")
    PrintLine(m_FileNum, "0")
    PrintLine(m_FileNum, "40")
    PrintLine(m_FileNum, Str(r))
    PrintLine(m_FileNum, "50")
    PrintLine(m_FileNum, Str(Alfa1))
    PrintLine(m_FileNum, "51")
    PrintLine(m_FileNum, Str(Alfa2))
    PrintLine(m_FileNum, "0")
  End Sub

  '--------------------------------------------------------------------------------------------
  'Prozedur abschließt die Ausgabe in das DXF-File und schließt es, dier Übergabe der Filenummer des
  'Ausgabefiles hat bereits beim öffnen Mitandes Lauwert stattzufinden
  '--------------------------------------------------------------------------------------------
  Sub DXF_Close()
    ' ENDSEC closes ENTITIES and relies on the "0" left by the last writer. FileClose frees the
    ' file number.
    PrintLine(m_FileNum, "ENDSEC")
    PrintLine(m_FileNum, "0")
    PrintLine(m_FileNum, "EOF")
    FileClose(m_FileNum)
  End Sub
End Class
