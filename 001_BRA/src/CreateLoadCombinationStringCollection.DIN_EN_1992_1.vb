' Builds the list of load-combination strings for one data element, each string a sum of
' factor-times-label terms such as 1.35*L1 or 1.50*0.7*L5. CreateCollection first reads the
' element's geometry and the line loads at indices 0 to 4. It stores raw values and lever-arm
' products from them in private fields, then calls nine builders in a fixed order, and all of them
' append to one shared LoadCombination. The builders read only those fields, so their output is
' meaningful only after CreateCollection has set them for the current element. The sign of each
' stored product decides whether a term takes 1.35 or 1.0 and whether an optional term appears at
' all. The HLoadAndWind flag chooses between strings that pair L5/L6 with L3/L2 and strings that
' keep them apart.
Imports SellaVia
Imports SellaVia.Calculation

Public Class CreateLoadCombinationStringCollectionDINEN1992
    Inherits CreateLoadCombinationStringCollection

    ''' <summary>
    ''' Factors printed into the strings. Gamma_G and Gamma_Q are formatted with N2 (1.35 gives
    ''' "1.35", 1.5 gives "1.50") and Gamma_G1 mostly with N1 ("1.0"). String.Format uses the
    ''' current culture, so a culture with a comma decimal separator prints "1,35". Digits beyond
    ''' each format's precision are rounded away in the text. The examples below assume a point as
    ''' decimal separator.
    ''' </summary>
    Private Gamma_G As Single = 1.35
    Private Gamma_Q As Single = 1.5
    Private Gamma_G1 As Single = 1.0
    Private Gamma_Q0 As Single = 0.0

    ''' <summary>
    ''' Multipliers for variable terms, always printed with N1 as 1.0, 0.7 and 0.6. In each string
    ''' exactly one variable term leads. L5 or L6 takes 0.7 when it is not leading, and every other
    ''' non-leading term takes 0.6.
    ''' </summary>
    Private Psi_10 As Single = 1.0
    Private Psi_07 As Single = 0.7
    Private Psi_06 As Single = 0.6
    ''' <summary>
    ''' Geometry of the current element, from which h, d, k and aB are read for eW and the lever
    ''' arms.
    ''' </summary>
    Private Geo As IGeoValue
    ''' <summary>
    ''' Half of h minus d. Only its sign is used, and it picks L3 or L2 in the Mi, My and fz groups.
    ''' Example: h = 40 and d = 15 give 5, so the maximum groups use L3 and the minimum groups L2. h
    ''' = 20 and d = 15 give -5 and swap them. Exactly zero counts as not positive.
    ''' </summary>
    Private eW As Double
    Private FH1_eV As Double
    Private FH2_eV As Double
    ''' <summary>
    ''' Products of a line load's Vg or Vq with a lever arm. Only their signs are read later, to
    ''' choose the factor of L7, L10 or L8 and whether L11 or L9 is added.
    ''' </summary>
    Private FvG_eV_Mi As Double
    Private FvG_eV_My As Double
    Private H1G_eV As Double
    Private H1Q_eV As Double
    Private V1G_eV_Mi As Double
    Private V1G_eV_My As Double
    Private V1Q_eV_Mi As Double
    Private V1Q_eV_My As Double
    ''' <summary>
    ''' Raw Vg and Vq of LineLoads(4), tested without any arm by the Vz builders.
    ''' </summary>
    Private V1G_Vz As Double
    Private V1Q_Vz As Double
    ''' <summary>
    ''' Raw Vg and Vq of LineLoads(3), tested without any arm by the Nd builders.
    ''' </summary>
    Private H1G_Nd As Double
    Private H1Q_Nd As Double


    ''' <summary>
    ''' True makes the Mi, My, fz and Nd builders put L5/L6 and L3/L2 into the same strings. False
    ''' keeps them in separate strings and yields more strings per group.
    ''' </summary>
    Private bHLoadAndWind As Boolean

    ''' <summary>
    ''' Sets every field from _DataElement, then runs the nine builders against one LoadCombination
    ''' so their strings accumulate in call order. The order is MaxMi, MinMi, MaxMy, MinMy, MaxVz,
    ''' MinVz, MaxNd, MinNd, Maxfz. With HLoadAndWind true that is 4+4+4+4+1+1+3+3+4 = 28 Add calls,
    ''' and with it false 6+6+6+6+1+1+4+4+6 = 40. Reordering the calls reorders the returned list.
    ''' </summary>
    Public Overrides Function CreateCollection(_DataElement As Data_Element) As Specialized.StringCollection
        Dim LoadCombinations As New LoadCombination()
        ' Fixed extra length added to the eV arm in the My products only. The Mi products do not
        ' include it.
        Dim eVOffset As Double = 5

        Geo = _DataElement.GeoValue

        ' Must follow the Geo assignment, since h and d come from the freshly stored geometry.
        eW = Geo.h / 2 - Geo.d

        ' LineLoads is read at indices 0 through 4, so the element must carry at least five line
        ' loads in that order.
        FH1_eV = _DataElement.LineLoads(0).Vq * _DataElement.LineLoads(0).eV
        FH2_eV = _DataElement.LineLoads(1).Vq * _DataElement.LineLoads(1).eV

        ' LineLoads(2) drives the L7 factor. The Mi arm is eV minus half of k minus aB. The My arm
        ' is eV plus the offset plus aB's magnitude only when aB is negative. Example: eV = 20, k
        ' = 10, aB = -3 gives Mi arm 20 - 5 + 3 = 18 and My arm 20 + 5 + 3 = 28. With aB = 3 they
        ' are 12 and 25. For eV = 2, k = 10, aB = 0 the arms are -3 and 7, so one Vg can give
        ' opposite signs in the Mi and My groups.
        FvG_eV_Mi = _DataElement.LineLoads(2).Vg * (_DataElement.LineLoads(2).eV - Geo.k / 2 - Geo.aB)
        FvG_eV_My = _DataElement.LineLoads(2).Vg * (_DataElement.LineLoads(2).eV + eVOffset + Math.Max(-Geo.aB, 0))

        ' LineLoads(3) drives L8 and L9. Its eV products get no k or aB correction and serve both
        ' the Mi and the My builders. Its raw values below serve the Nd builders.
        H1G_eV = _DataElement.LineLoads(3).Vg * _DataElement.LineLoads(3).eV
        H1Q_eV = _DataElement.LineLoads(3).Vq * _DataElement.LineLoads(3).eV
        H1G_Nd = _DataElement.LineLoads(3).Vg
        H1Q_Nd = _DataElement.LineLoads(3).Vq

        ' LineLoads(4) uses the same two arms as LineLoads(2). The Vg side picks the L10 factor
        ' and the Vq side decides whether L11 is added.
        V1G_eV_Mi = _DataElement.LineLoads(4).Vg * (_DataElement.LineLoads(4).eV - Geo.k / 2 - Geo.aB)
        V1G_eV_My = _DataElement.LineLoads(4).Vg * (_DataElement.LineLoads(4).eV + eVOffset + Math.Max(-Geo.aB, 0))
        V1Q_eV_Mi = _DataElement.LineLoads(4).Vq * (_DataElement.LineLoads(4).eV - Geo.k / 2 - Geo.aB)
        V1Q_eV_My = _DataElement.LineLoads(4).Vq * (_DataElement.LineLoads(4).eV + eVOffset + Math.Max(-Geo.aB, 0))
        V1G_Vz = _DataElement.LineLoads(4).Vg
        V1Q_Vz = _DataElement.LineLoads(4).Vq

        ' Read once per call; every builder except the Vz pair branches on this field.
        bHLoadAndWind = _DataElement.LoadCaseCombination.HLoadAndWind

        ' Each builder also returns the list, but the returns can be dropped here because all of
        ' them add to the same LoadCombinations object.
        CreateMaxMiKombi(LoadCombinations)
        CreateMinMiKombi(LoadCombinations)
        CreateMaxMyKombi(LoadCombinations)
        CreateMinMyKombi(LoadCombinations)
        CreateMaxVzKombi(LoadCombinations)
        CreateMinVzKombi(LoadCombinations)
        CreateMaxNdKombi(LoadCombinations)
        CreateMinNdKombi(LoadCombinations)
        CreateMaxfzKombi(LoadCombinations)

        Return LoadCombinations.CombinationsList
    End Function

    ''' <summary>
    ''' Builds the maximum-Mi group. The shared prefix g always starts with 1.35*L1. It then gives
    ''' L7, L10 and L8 the factor 1.35 when their Mi or eV product is positive, and 1.0 otherwise,
    ''' zero included. Example: FvG_eV_Mi = 4, V1G_eV_Mi = -2 and H1G_eV = 0 give
    ''' "1.35*L1+1.35*L7+1.0*L10+1.0*L8".
    ''' </summary>
    Function CreateMaxMiKombi(LoadCombinations As LoadCombination) As Specialized.StringCollection

        Dim kombi As String = ""
        ' The trailing plus joins L1 to the L7 term. The L10 and L8 terms bring their own plus.
        Dim g As String = String.Format("{0:N2}*L1", Gamma_G) &
            "+"
        g =
            g & If(FvG_eV_Mi > 0, String.Format("{0:N2}*L7", Gamma_G), String.Format("{0:N1}*L7", Gamma_G1))
        g =
            g &
            "+" &
            If(V1G_eV_Mi > 0, String.Format("{0:N2}*L10", Gamma_G), String.Format("{0:N1}*L10", Gamma_G1))
        g =
            g &
            "+" &
            If(H1G_eV > 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
        ' With the flag set, four strings follow, each carrying L5 and one of L3/L2. The first
        ' leads with L5 at 1.50 and gives L3/L2 and any L11 or L9 the factor 0.6. Each later
        ' string drops L5 to 0.7 and raises exactly one of L3/L2, L11 or L9 to 1.0.
        If bHLoadAndWind Then
            kombi = g

            kombi = kombi & "+" & String.Format("{0:N2}*L5", Gamma_Q)

            ' A positive eW chooses L3, otherwise L2. The two branches print Gamma_Q differently,
            ' giving "1.50*0.6*L3" against "1.5*0.6*L2".
            kombi =
            kombi &
            "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L2", Gamma_Q, Psi_06))
            ' L11 and L9 appear only when their Q product is positive. Each optional piece carries
            ' its own leading plus, so an omitted term leaves no stray separator. Example: with
            ' V1Q_eV_Mi = 0 and H1Q_eV = 2 this string ends "+1.50*0.6*L9".
            kombi = kombi & If(V1Q_eV_Mi > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")

            LoadCombinations.Add(kombi)

            ' Reset to g before each string so that terms never carry over from the previous
            ' combination.
            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L5", Gamma_Q, Psi_07)
            kombi =
            kombi &
            "+" &
            If(eW > 0, String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_10), String.Format("{0:N1}*{1:N1}*L2", Gamma_Q, Psi_10))
            kombi = kombi & If(V1Q_eV_Mi > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L5", Gamma_Q, Psi_07)
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L2", Gamma_Q, Psi_06))
            kombi = kombi & If(V1Q_eV_Mi > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_10), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L5", Gamma_Q, Psi_07)
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L2", Gamma_Q, Psi_06))
            kombi = kombi & If(V1Q_eV_Mi > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_10), "")
            LoadCombinations.Add(kombi)
        Else

            ' Without the flag, L5 and L3/L2 never share a string, which gives six strings. They
            ' are L5 at 1.50, L5 at 0.7 with L11 or with L9 at 1.0, L3/L2 at 1.0, and L3/L2 at 0.6
            ' with L11 or with L9 at 1.0. The non-leading optional terms take 0.6.
            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*L5", Gamma_Q)
            kombi = kombi & If(V1Q_eV_Mi > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L5", Gamma_Q, Psi_07)
            ' When V1Q_eV_Mi is not positive, the L11 term that would lead here is dropped. This
            ' string then differs from the first one only in the 0.7 on L5.
            kombi = kombi & If(V1Q_eV_Mi > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_10), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L5", Gamma_Q, Psi_07)
            kombi = kombi & If(V1Q_eV_Mi > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_10), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_10), String.Format("{0:N1}*{1:N1}*L2", Gamma_Q, Psi_10))
            kombi = kombi & If(V1Q_eV_Mi > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L2", Gamma_Q, Psi_06))
            kombi = kombi & If(V1Q_eV_Mi > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_10), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L2", Gamma_Q, Psi_06))
            kombi = kombi & If(V1Q_eV_Mi > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_10), "")
            LoadCombinations.Add(kombi)

        End If

        ' The list returned holds the strings of all builders run so far on this LoadCombination,
        ' not only this group's.
        Return LoadCombinations.CombinationsList
    End Function
    ''' <summary>
    ''' Builds the minimum-Mi group, the mirror of the maximum group. L1 starts at 1.0, and L7, L10
    ''' and L8 get 1.35 only when their product is negative. The variable side uses L6 in place of
    ''' L5, and L11 or L9 are added only for negative Q products. Example: FvG_eV_Mi = -4, V1G_eV_Mi
    ''' = 2 and H1G_eV = 0 give "1.0*L1+1.35*L7+1.0*L10+1.0*L8".
    ''' </summary>
    Function CreateMinMiKombi(LoadCombinations As LoadCombination) As Specialized.StringCollection

        Dim kombi As String = ""
        Dim g As String = String.Format("{0:N1}*L1", Gamma_G1) &
            "+"
        g = g & If(FvG_eV_Mi < 0, String.Format("{0:N2}*L7", Gamma_G), String.Format("{0:N1}*L7", Gamma_G1))
        g = g & "+" & If(V1G_eV_Mi < 0, String.Format("{0:N2}*L10", Gamma_G), String.Format("{0:N1}*L10", Gamma_G1))
        g = g & "+" & If(H1G_eV < 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
        ' Four strings with the flag, in the same factor pattern as the maximum group. L6 leads at
        ' 1.50 first, then each string takes L6 at 0.7 and raises one of L2/L3, L11 or L9 to 1.0.
        If bHLoadAndWind Then
            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*L6", Gamma_Q)
            ' The test on eW stays "greater than zero" but the labels are swapped: a positive eW
            ' picks L2 here and L3 in the maximum group.
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L3", Gamma_Q, Psi_06))
            ' A Q product of exactly zero fails both this test and the maximum group's test, so
            ' L11 then appears in neither group.
            kombi = kombi & If(V1Q_eV_Mi < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)


            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L6", Gamma_Q, Psi_07)
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_10), String.Format("{0:N1}*{1:N1}*L3", Gamma_Q, Psi_10))
            kombi = kombi & If(V1Q_eV_Mi < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L6", Gamma_Q, Psi_07)
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L3", Gamma_Q, Psi_06))
            kombi = kombi & If(V1Q_eV_Mi < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_10), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L6", Gamma_Q, Psi_07)
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L3", Gamma_Q, Psi_06))
            kombi = kombi & If(V1Q_eV_Mi < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_10), "")
            LoadCombinations.Add(kombi)

        Else
            ' Six strings without the flag. L6 and L2/L3 are kept apart with the same leading
            ' pattern as the maximum group's else branch.
            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*L6", Gamma_Q)
            kombi = kombi & If(V1Q_eV_Mi < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L6", Gamma_Q, Psi_07)
            kombi = kombi & If(V1Q_eV_Mi < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_10), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L6", Gamma_Q, Psi_07)
            kombi = kombi & If(V1Q_eV_Mi < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_10), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_10), String.Format("{0:N1}*{1:N1}*L3", Gamma_Q, Psi_10))
            kombi = kombi & If(V1Q_eV_Mi < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L3", Gamma_Q, Psi_06))
            kombi = kombi & If(V1Q_eV_Mi < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_10), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L3", Gamma_Q, Psi_06))
            kombi = kombi & If(V1Q_eV_Mi < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_10), "")
            LoadCombinations.Add(kombi)
        End If

        Return LoadCombinations.CombinationsList
    End Function
    ''' <summary>
    ''' Builds the maximum-My group with the same structure and factors as the maximum-Mi group. L7,
    ''' L10 and L11 are decided by the My products, whose arms include the fixed offset and a
    ''' negative aB. L8 and L9 still follow H1G_eV and H1Q_eV, so they come out the same as in the
    ''' Mi group.
    ''' </summary>
    Function CreateMaxMyKombi(LoadCombinations As LoadCombination) As Specialized.StringCollection
        Dim kombi As String = ""
        ' Unlike the Mi builders, g has no trailing plus here; every following term adds its own.
        Dim g As String = String.Format("{0:N2}*L1", Gamma_G)

        ' Example: FvG_eV_My = 28 gives "+1.35*L7", and a zero or negative product gives
        ' "+1.0*L7".
        g = g & "+" & If(FvG_eV_My > 0, String.Format("{0:N2}*L7", Gamma_G), String.Format("{0:N1}*L7", Gamma_G1))
        g = g & "+" & If(V1G_eV_My > 0, String.Format("{0:N2}*L10", Gamma_G), String.Format("{0:N1}*L10", Gamma_G1))
        g = g &
"+" &
If(H1G_eV > 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
        ' Four strings with the flag, each holding L5 and L3/L2, with one term raised to 1.0 as in
        ' the Mi group.
        If bHLoadAndWind Then
        kombi = g
        kombi = kombi & "+" & String.Format("{0:N2}*L5", Gamma_Q)
        kombi =
        kombi &
        "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L2", Gamma_Q, Psi_06))
        ' The L11 test uses V1Q_eV_My, so L11 can be present here while absent from the Mi strings
        ' of the same element.
        kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
        kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")

        LoadCombinations.Add(kombi)

        kombi = g
        kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L5", Gamma_Q, Psi_07)
        kombi =
        kombi &
        "+" &
        If(eW > 0, String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_10), String.Format("{0:N1}*{1:N1}*L2", Gamma_Q, Psi_10))
        kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
        kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
        LoadCombinations.Add(kombi)

        kombi = g
        kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L5", Gamma_Q, Psi_07)
        kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L2", Gamma_Q, Psi_06))
        kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_10), "")
        kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
        LoadCombinations.Add(kombi)

        kombi = g
        kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L5", Gamma_Q, Psi_07)
        kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L2", Gamma_Q, Psi_06))
        kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
        kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_10), "")
        LoadCombinations.Add(kombi)
        Else

            ' Six strings without the flag, matching the Mi group's else branch but with My-based
            ' tests for L11.
            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*L5", Gamma_Q)
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L5", Gamma_Q, Psi_07)
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_10), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L5", Gamma_Q, Psi_07)
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_10), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_10), String.Format("{0:N1}*{1:N1}*L2", Gamma_Q, Psi_10))
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L2", Gamma_Q, Psi_06))
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_10), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L2", Gamma_Q, Psi_06))
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_10), "")
            LoadCombinations.Add(kombi)

        End If

        Return LoadCombinations.CombinationsList
    End Function

    ''' <summary>
    ''' Builds the minimum-My group. L1 is at 1.0, and L7, L10 and L8 are at 1.35 only for negative
    ''' products. L6 replaces L5, a positive eW picks L2, and L11 and L9 are added only for negative
    ''' Q products.
    ''' </summary>
    Function CreateMinMyKombi(LoadCombinations As LoadCombination) As Specialized.StringCollection
        Dim kombi As String = ""
        Dim g As String = ""
        ' g starts empty and is appended to, which yields the same text as formatting it directly.
        g = g & String.Format("{0:N1}*L1", Gamma_G1)

        g = g & "+" & If(FvG_eV_My < 0, String.Format("{0:N2}*L7", Gamma_G), String.Format("{0:N1}*L7", Gamma_G1))
        g = g & "+" & If(V1G_eV_My < 0, String.Format("{0:N2}*L10", Gamma_G), String.Format("{0:N1}*L10", Gamma_G1))
        g = g &
"+" &
If(H1G_eV < 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))

        ' Four strings with the flag, in the same leading pattern as the minimum-Mi group.
        If bHLoadAndWind Then
            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*L6", Gamma_Q)
            kombi =
        kombi &
        "+" &
        If(eW > 0, String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L3", Gamma_Q, Psi_06))
            ' With V1Q_eV_My and H1Q_eV both non-negative, all four strings carry only g, L6 and
            ' L2/L3, differing only in their Psi factors.
            kombi = kombi & If(V1Q_eV_My < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)


            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L6", Gamma_Q, Psi_07)
            kombi =
            kombi &
            "+" &
            If(eW > 0, String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_10), String.Format("{0:N1}*{1:N1}*L3", Gamma_Q, Psi_10))
            kombi = kombi & If(V1Q_eV_My < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L6", Gamma_Q, Psi_07)
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L3", Gamma_Q, Psi_06))
            kombi = kombi & If(V1Q_eV_My < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_10), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L6", Gamma_Q, Psi_07)
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L3", Gamma_Q, Psi_06))
            kombi = kombi & If(V1Q_eV_My < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_10), "")
            LoadCombinations.Add(kombi)
        Else

            ' Six strings without the flag, L6 and L2/L3 in separate strings.
            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*L6", Gamma_Q)
            kombi = kombi & If(V1Q_eV_My < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L6", Gamma_Q, Psi_07)
            kombi = kombi & If(V1Q_eV_My < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_10), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L6", Gamma_Q, Psi_07)
            kombi = kombi & If(V1Q_eV_My < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_10), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_10), String.Format("{0:N1}*{1:N1}*L3", Gamma_Q, Psi_10))
            kombi = kombi & If(V1Q_eV_My < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L3", Gamma_Q, Psi_06))
            kombi = kombi & If(V1Q_eV_My < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_10), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_06), String.Format("{0:N1}*{1:N1}*L3", Gamma_Q, Psi_06))
            kombi = kombi & If(V1Q_eV_My < 0, String.Format("+{0:N2}*{1:N1}*L11", Gamma_Q, Psi_06), "")
            kombi = kombi & If(H1Q_eV < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_10), "")
            LoadCombinations.Add(kombi)
        End If

        Return LoadCombinations.CombinationsList
    End Function

    ''' <summary>
    ''' Builds one maximum-Vz string. L1 and L7 share one 1.35 factor in brackets. L10 takes 1.35
    ''' when V1G_Vz is zero or positive and 1.0 otherwise. L11 is added at 1.50, without a Psi
    ''' factor, only when V1Q_Vz is positive. Example: V1G_Vz = 0 and V1Q_Vz = 3 give
    ''' "1.35*(L1+L7)+1.35*L10+1.50*L11". The flag, eW and the L8, L9, L5, L6, L2 and L3 labels play
    ''' no part.
    ''' </summary>
    Function CreateMaxVzKombi(LoadCombinations As LoadCombination) As Specialized.StringCollection

        Dim kombi As String = ""

        kombi = kombi & String.Format("{0:N2}*(L1+L7)", Gamma_G)

        kombi =
            kombi &
            "+" &
            If(V1G_Vz >= 0, String.Format("{0:N2}*L10", Gamma_G), String.Format("{0:N1}*L10", Gamma_G1))
        kombi = kombi & If(V1Q_Vz > 0, String.Format("+{0:N2}*L11", Gamma_Q), "")
        LoadCombinations.Add(kombi)

        Return LoadCombinations.CombinationsList
    End Function

    ''' <summary>
    ''' Builds one minimum-Vz string. The bracket takes 1.0, L10 takes 1.35 when V1G_Vz is zero or
    ''' negative, and L11 appears at 1.50 only for negative V1Q_Vz. A zero V1G_Vz therefore gets
    ''' 1.35 in both Vz strings. Example: V1G_Vz = 5 and V1Q_Vz = 0 give "1.0*(L1+L7)+1.0*L10".
    ''' </summary>
    Function CreateMinVzKombi(LoadCombinations As LoadCombination) As Specialized.StringCollection

        Dim kombi As String = ""

        kombi = kombi & String.Format("{0:N1}*(L1+L7)", Gamma_G1)

        kombi =
            kombi &
            "+" &
            If(V1G_Vz <= 0, String.Format("{0:N2}*L10", Gamma_G), String.Format("{0:N1}*L10", Gamma_G1))
        kombi = kombi & If(V1Q_Vz < 0, String.Format("+{0:N2}*L11", Gamma_Q), "")
        LoadCombinations.Add(kombi)

        Return LoadCombinations.CombinationsList
    End Function

    ''' <summary>
    ''' Builds the maximum-Nd group. L1, L7 and L10 share 1.35 in brackets, L8's factor follows the
    ''' sign of H1G_Nd, and L9 appears only for positive H1Q_Nd. L3 is used without any eW test, and
    ''' neither L2 nor L11 occurs.
    ''' </summary>
    Function CreateMaxNdKombi(LoadCombinations As LoadCombination) As Specialized.StringCollection

        Dim kombi As String = ""

        Dim g As String = String.Format("{0:N2}*(L1+L7+L10)", Gamma_G)

        ' Three strings with the flag. The first has L5 leading at 1.50 with L3 and L9 at 0.6. The
        ' second has L5 at 0.7 with L3 leading. The third has L5 at 0.7, L3 at 0.6 and L9 leading.
        ' A leading L3 or L9 prints without a 1.0 factor, for example "+1.50*L3".
        If bHLoadAndWind Then
            kombi =
            g &
            "+"
            ' Same sign rule as the prefix of the Mi and My groups: 1.35 for a positive H1G_Nd,
            ' 1.0 for zero or negative.
            kombi = kombi & If(H1G_Nd > 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*L5", Gamma_Q)
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_06)
            kombi = kombi & If(H1Q_Nd > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")

            LoadCombinations.Add(kombi)

            kombi =
            g &
            "+"
            kombi = kombi & If(H1G_Nd > 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*{1:N1}*L5", Gamma_Q, Psi_07)
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*L3", Gamma_Q)
            kombi = kombi & If(H1Q_Nd > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")

            LoadCombinations.Add(kombi)

            kombi =
         g &
         "+"
            kombi = kombi & If(H1G_Nd > 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*{1:N1}*L5", Gamma_Q, Psi_07)
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_06)
            ' L9 leads here at plain 1.50, and the line is skipped entirely when H1Q_Nd is not
            ' positive.
            kombi = kombi & If(H1Q_Nd > 0, String.Format("+{0:N2}*L9", Gamma_Q), "")

            LoadCombinations.Add(kombi)

        Else

            ' Four strings without the flag: L5 at 1.50, L5 at 0.7 with L9 leading, L3 at 1.50,
            ' and L3 at 0.6 with L9 leading. Example: H1G_Nd = 2 and H1Q_Nd = -1 make the first
            ' string "1.35*(L1+L7+L10)+1.35*L8+1.50*L5".
            kombi =
            g &
            "+"
            kombi = kombi & If(H1G_Nd > 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*L5", Gamma_Q)
            kombi = kombi & If(H1Q_Nd > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi =
            g &
            "+"
            kombi = kombi & If(H1G_Nd > 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*{1:N1}*L5", Gamma_Q, Psi_07)
            kombi = kombi & If(H1Q_Nd > 0, String.Format("+{0:N2}*L9", Gamma_Q), "")
            LoadCombinations.Add(kombi)

            kombi =
            g &
            "+"
            kombi = kombi & If(H1G_Nd > 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*L3", Gamma_Q)
            kombi = kombi & If(H1Q_Nd > 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi =
            g &
            "+"
            kombi = kombi & If(H1G_Nd > 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*{1:N1}*L3", Gamma_Q, Psi_06)

            kombi = kombi & If(H1Q_Nd > 0, String.Format("+{0:N2}*L9", Gamma_Q), "")
            LoadCombinations.Add(kombi)

        End If
        Return LoadCombinations.CombinationsList
    End Function

    ''' <summary>
    ''' Builds the minimum-Nd group. The bracket is at 1.0, L8 is at 1.35 only for negative H1G_Nd,
    ''' and L9 appears only for negative H1Q_Nd. L6 and L2 replace L5 and L3. There are three
    ''' strings with the flag and four without, following the leading pattern of the maximum Nd
    ''' group.
    ''' </summary>
    Function CreateMinNdKombi(LoadCombinations As LoadCombination) As Specialized.StringCollection

        Dim kombi As String = ""
        Dim g As String = String.Format("{0:N1}*(L1+L7+L10)", Gamma_G1)
        If bHLoadAndWind Then
            kombi =
            g &
            "+"
            kombi = kombi & If(H1G_Nd < 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
            kombi =
        kombi &
        "+" & String.Format("{0:N2}*L6", Gamma_Q)
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_06)
            ' Both Nd groups test the raw Vq of LineLoads(3), so a zero value drops L9 from every
            ' Nd string.
            kombi = kombi & If(H1Q_Nd < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")

            LoadCombinations.Add(kombi)

            kombi =
            g &
            "+"
            kombi = kombi & If(H1G_Nd < 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*{1:N1}*L6", Gamma_Q, Psi_07)
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*L2", Gamma_Q)
            kombi = kombi & If(H1Q_Nd < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")

            LoadCombinations.Add(kombi)

            kombi =
         g &
         "+"
            kombi = kombi & If(H1G_Nd < 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*{1:N1}*L6", Gamma_Q, Psi_07)
            kombi = kombi & "+" & String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_06)
            kombi = kombi & If(H1Q_Nd < 0, String.Format("+{0:N2}*L9", Gamma_Q), "")

            LoadCombinations.Add(kombi)

        Else
            ' Four strings without the flag. L6 and L2 each lead once on their own and once beside
            ' a leading L9.
            kombi =
            g &
            "+"
            kombi = kombi & If(H1G_Nd < 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*L6", Gamma_Q)
            kombi = kombi & If(H1Q_Nd < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi =
            g &
            "+"
            kombi = kombi & If(H1G_Nd < 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*{1:N1}*L6", Gamma_Q, Psi_07)
            kombi = kombi & If(H1Q_Nd < 0, String.Format("+{0:N2}*L9", Gamma_Q), "")
            LoadCombinations.Add(kombi)

            kombi =
            g &
            "+"
            kombi = kombi & If(H1G_Nd < 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*L2", Gamma_Q)
            kombi = kombi & If(H1Q_Nd < 0, String.Format("+{0:N2}*{1:N1}*L9", Gamma_Q, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi =
            g &
            "+"
            kombi = kombi & If(H1G_Nd < 0, String.Format("{0:N2}*L8", Gamma_G), String.Format("{0:N1}*L8", Gamma_G1))
            kombi =
            kombi &
            "+" & String.Format("{0:N2}*{1:N1}*L2", Gamma_Q, Psi_06)

            kombi = kombi & If(H1Q_Nd < 0, String.Format("+{0:N2}*L9", Gamma_Q), "")
            LoadCombinations.Add(kombi)
        End If

        Return LoadCombinations.CombinationsList
    End Function

    ''' <summary>
    ''' Builds the maximum-fz group, where every printed factor is 1.0 or a Psi value. L1, L7, L8
    ''' and L10 share one 1.0 bracket with no sign test. The variable terms use 1.0 in place of 1.50
    ''' with the Psi pattern of the Mi and My groups, and L3/L2 follow eW as in the maximum groups.
    ''' L11 and L9 appear only for positive V1Q_eV_My and H1Q_eV.
    ''' </summary>
    Function CreateMaxfzKombi(LoadCombinations As LoadCombination) As Specialized.StringCollection
        Dim kombi As String = ""

        ' The bracket opens here and is closed after L10, so the three following appends must stay
        ' together.
        Dim g As String = String.Format("{0:N1}*(L1", Gamma_G1)

        g = g & "+L7"

        g = g & "+L8"

        g = g & "+L10)"

        ' Four strings with the flag. Example with eW positive and both Q products positive:
        ' "1.0*(L1+L7+L8+L10)+1.0*L5+1.0*0.6*L3+1.0*0.6*L11+1.0*0.6*L9".
        If bHLoadAndWind Then
            kombi = g

            kombi = kombi & "+" & String.Format("{0:N1}*L5", Gamma_G1)
            kombi =
            kombi &
            "+" & If(eW > 0, String.Format("{0:N1}*{1:N1}*L3", Gamma_G1, Psi_06), String.Format("{0:N1}*{1:N1}*L2", Gamma_G1, Psi_06))
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N1}*{1:N1}*L11", Gamma_G1, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N1}*{1:N1}*L9", Gamma_G1, Psi_06), "")

            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N1}*{1:N1}*L5", Gamma_G1, Psi_07)
            kombi =
            kombi &
            "+" &
            If(eW > 0, String.Format("{0:N1}*{1:N1}*L3", Gamma_G1, Psi_10), String.Format("{0:N1}*{1:N1}*L2", Gamma_G1, Psi_10))
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N1}*{1:N1}*L11", Gamma_G1, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N1}*{1:N1}*L9", Gamma_G1, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N1}*{1:N1}*L5", Gamma_G1, Psi_07)
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N1}*{1:N1}*L3", Gamma_G1, Psi_06), String.Format("{0:N1}*{1:N1}*L2", Gamma_G1, Psi_06))
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N1}*{1:N1}*L11", Gamma_G1, Psi_10), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N1}*{1:N1}*L9", Gamma_G1, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N1}*{1:N1}*L5", Gamma_G1, Psi_07)
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N1}*{1:N1}*L3", Gamma_G1, Psi_06), String.Format("{0:N1}*{1:N1}*L2", Gamma_G1, Psi_06))
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N1}*{1:N1}*L11", Gamma_G1, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N1}*{1:N1}*L9", Gamma_G1, Psi_10), "")
            LoadCombinations.Add(kombi)
        Else

            ' Six strings without the flag, with the same label layout as the else branch of the
            ' maximum-My group and 1.0 in place of 1.50.
            kombi = g
            kombi = kombi & "+" & String.Format("{0:N1}*L5", Gamma_G1)
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N1}*{1:N1}*L11", Gamma_G1, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N1}*{1:N1}*L9", Gamma_G1, Psi_06), "")

            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N1}*{1:N1}*L5", Gamma_G1, Psi_07)
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N1}*{1:N1}*L11", Gamma_G1, Psi_10), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N1}*{1:N1}*L9", Gamma_G1, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & String.Format("{0:N1}*{1:N1}*L5", Gamma_G1, Psi_07)
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N1}*{1:N1}*L11", Gamma_G1, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N1}*{1:N1}*L9", Gamma_G1, Psi_10), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N1}*{1:N1}*L3", Gamma_G1, Psi_10), String.Format("{0:N1}*{1:N1}*L2", Gamma_G1, Psi_10))
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N1}*{1:N1}*L11", Gamma_G1, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N1}*{1:N1}*L9", Gamma_G1, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N1}*{1:N1}*L3", Gamma_G1, Psi_06), String.Format("{0:N1}*{1:N1}*L2", Gamma_G1, Psi_06))
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N1}*{1:N1}*L11", Gamma_G1, Psi_10), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N1}*{1:N1}*L9", Gamma_G1, Psi_06), "")
            LoadCombinations.Add(kombi)

            kombi = g
            kombi = kombi & "+" & If(eW > 0, String.Format("{0:N1}*{1:N1}*L3", Gamma_G1, Psi_06), String.Format("{0:N1}*{1:N1}*L2", Gamma_G1, Psi_06))
            kombi = kombi & If(V1Q_eV_My > 0, String.Format("+{0:N1}*{1:N1}*L11", Gamma_G1, Psi_06), "")
            kombi = kombi & If(H1Q_eV > 0, String.Format("+{0:N1}*{1:N1}*L9", Gamma_G1, Psi_10), "")
            LoadCombinations.Add(kombi)

        End If

        ' This is the last builder CreateCollection calls, so the list returned here is the same
        ' list CreateCollection hands back.
        Return LoadCombinations.CombinationsList
    End Function

End Class
