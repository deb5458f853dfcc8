Imports System.Collections.Generic

''' <summary>
''' Holds one list of 249 country entries, codes "AD" to "ZW", each with a German, an English
''' and a French name. The list is in code order, not name order in any of the three languages.
''' For example, "AE" (United Arab Emirates) sits at position 1, right after Andorra. A form
''' that wants names in alphabetical order has to sort a copy itself.
''' </summary>
Public Class ISO3166Table

    ''' <summary>
    ''' Filled by the constructor of each instance. Every New ISO3166Table builds its own 249
    ''' entries, so two instances never share a list, and an edit made through one is not seen
    ''' through the other.
    ''' </summary>
    Private _TableISO3166 As New List(Of ISO3166)
    ''' <summary>
    ''' ReadOnly only stops the field from being replaced. The getter hands out the list itself,
    ''' not a copy. A caller that adds, removes, sorts or reorders entries therefore changes the
    ''' table for every other reader of this instance, and can break the rule that Index equals
    ''' position.
    ''' </summary>
    Public ReadOnly Property TableISO3166() As List(Of ISO3166)
        Get

            ' The getter does no work of its own and never rebuilds the table, so every read
            ' returns the object the constructor filled. Because each entry's Index equals its
            ' position, TableISO3166(56) gives the "DE" entry directly, with no search. An
            ' argument below 0 or above 248 makes the List indexer throw
            ' ArgumentOutOfRangeException instead of returning Nothing.
            Return _TableISO3166
        End Get
    End Property
#Region "Table construction"

    ''' <summary>
    ''' The table is complete as soon as the constructor returns. No later loading step is
    ''' needed before TableISO3166 is read, and a new instance never starts with an empty list.
    ''' </summary>
    Sub New()

        ' This runs after the field initializer has created the empty list, so every Add inside
        ' BuildCollection lands in a list that already exists. BuildCollection only appends and
        ' never clears, and within this class it is called only here, once per instance. A second
        ' call on the same instance would leave 498 entries, each code twice, with positions 249
        ' to 497 no longer matching any Index.
        BuildCollection()
    End Sub

    ''' <summary>
    ''' Builds the table in a fixed order. Entries run in ascending order of TwoLetterCode, from
    ''' "AD" to "ZW", and each entry's Index equals its position in the list. Both rules hold
    ''' only while any added or removed entry sits at its place in code order and every Index
    ''' after it is renumbered. For example, a code placed between "AD" and "AE" must take Index
    ''' 1, which pushes "AE" to 2 and every later entry up by one. Nothing here checks either
    ''' rule.
    ''' </summary>
    Private Sub BuildCollection()
        ' Index numbering is zero-based. The first entry carries 0 and the last carries 248,
        ' one less than the list's Count of 249. If a list control is filled in table order,
        ' each item's zero-based position in that control equals its Index.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AD", .Index = 0, .Country_DE = "Andorra", .Country_EN = "Andorra", .Country_FR = "Andorre"})
        ' Each code appears exactly once in the table, and that should stay so. A Dictionary
        ' filled with Add and keyed by TwoLetterCode throws on a repeated key, and List.Find
        ' returns only the first match, so a second entry with the same code would never be
        ' found that way.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AE", .Index = 1, .Country_DE = "Vereinigte Arabische Emirate", .Country_EN = "United Arab Emirates", .Country_FR = "Émirats Arabes Unis"})
        ' A search that checks all three name fields and gathers every hit has to collect entries,
        ' not field matches. Here "Afghanistan" is the same in German, English and French, so
        ' collecting per field would list this one entry three times.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AF", .Index = 2, .Country_DE = "Afghanistan", .Country_EN = "Afghanistan", .Country_FR = "Afghanistan"})
        ' The three names join their parts differently: "und" in German, "and" in English and
        ' "-et-" with hyphens in French. A search string typed in one style, such as "Antigua and
        ' Barbuda", matches only the field written that way, even though all three names belong to
        ' this entry.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AG", .Index = 3, .Country_DE = "Antigua und Barbuda", .Country_EN = "Antigua and Barbuda", .Country_FR = "Antigua-et-Barbuda"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AI", .Index = 4, .Country_DE = "Anguilla", .Country_EN = "Anguilla", .Country_FR = "Anguilla"})
        ' Code order and name order disagree here. "AI" (Anguilla, Index 4) comes before "AL"
        ' (Albania, Index 5) in the table, yet an English name list puts "Albania" ahead of
        ' "Anguilla" because "l" sorts before "n".
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AL", .Index = 5, .Country_DE = "Albanien", .Country_EN = "Albania", .Country_FR = "Albanie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AM", .Index = 6, .Country_DE = "Armenien", .Country_EN = "Armenia", .Country_FR = "Arménie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AO", .Index = 7, .Country_DE = "Angola", .Country_EN = "Angola", .Country_FR = "Angola"})
        ' Codes are not contiguous: the table goes from "AO" at Index 7 to "AQ" at Index 8, with
        ' no "AP" between them. Index therefore can't be worked out from the two letters by
        ' arithmetic. It is just the number of entries that come before in code order.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AQ", .Index = 8, .Country_DE = "Antarktika", .Country_EN = "Antarctica", .Country_FR = "Antarctique"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AR", .Index = 9, .Country_DE = "Argentinien", .Country_EN = "Argentina", .Country_FR = "Argentine"})
        ' A substring search for "Samoa" matches this entry in every language
        ' ("Amerikanisch-Samoa", "American Samoa", "Samoa Américaines"). It also matches "WS" at
        ' Index 243, whose three names are all plain "Samoa". An exact match on "Samoa" finds only
        ' "WS".
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AS", .Index = 10, .Country_DE = "Amerikanisch-Samoa", .Country_EN = "American Samoa", .Country_FR = "Samoa Américaines"})
        ' Several names use letters outside plain A to Z, such as the Ö here. With an ordinal
        ' sort, these names land after every plain-letter name, so "Österreich" would come
        ' after "Zypern". A comparison using the German culture places it among the names
        ' starting with O instead.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AT", .Index = 11, .Country_DE = "Österreich", .Country_EN = "Austria", .Country_FR = "Autriche"})
        ' An English prefix search on "Aust" or "Austr" matches two neighbours: "AT" (Austria,
        ' Index 11) and this entry (Australia, Index 12). Incremental typing needs "Austri" or
        ' "Austra" before only one entry is left.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AU", .Index = 12, .Country_DE = "Australien", .Country_EN = "Australia", .Country_FR = "Australie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AW", .Index = 13, .Country_DE = "Aruba", .Country_EN = "Aruba", .Country_FR = "Aruba"})
        ' The English name starts with Å, so the same effect applies to an English list: with
        ' an ordinal sort, "Åland Islands" comes after "Zimbabwe" rather than next to
        ' "Albania".
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AX", .Index = 14, .Country_DE = "Åland", .Country_EN = "Åland Islands", .Country_FR = "Åland, Îles"})
        ' The French name contains ï. Both an ordinal comparison and a default culture-sensitive
        ' one treat "Azerbaidjan", typed without the diaeresis, as a different string. Only a
        ' comparison with CompareOptions.IgnoreNonSpace treats the two as equal, and the same
        ' holds for "Bahreïn", "Haïti" and other French names with marks.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "AZ", .Index = 15, .Country_DE = "Aserbaidschan", .Country_EN = "Azerbaijan", .Country_FR = "Azerbaïdjan"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BA", .Index = 16, .Country_DE = "Bosnien und Herzegowina", .Country_EN = "Bosnia and Herzegovina", .Country_FR = "Bosnie-Herzégovine"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BB", .Index = 17, .Country_DE = "Barbados", .Country_EN = "Barbados", .Country_FR = "Barbade"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BD", .Index = 18, .Country_DE = "Bangladesch", .Country_EN = "Bangladesh", .Country_FR = "Bangladesh"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BE", .Index = 19, .Country_DE = "Belgien", .Country_EN = "Belgium", .Country_FR = "Belgique"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BF", .Index = 20, .Country_DE = "Burkina Faso", .Country_EN = "Burkina Faso", .Country_FR = "Burkina Faso"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BG", .Index = 21, .Country_DE = "Bulgarien", .Country_EN = "Bulgaria", .Country_FR = "Bulgarie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BH", .Index = 22, .Country_DE = "Bahrain", .Country_EN = "Bahrain", .Country_FR = "Bahreïn"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BI", .Index = 23, .Country_DE = "Burundi", .Country_EN = "Burundi", .Country_FR = "Burundi"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BJ", .Index = 24, .Country_DE = "Benin", .Country_EN = "Benin", .Country_FR = "Bénin"})
        ' Code "BL" puts this entry among the B codes, but all three names begin with "Saint", so
        ' any list sorted by name moves it to the S names. The German name uses the hyphenated
        ' "Saint-" form, while German names such as the one for "KN" use "St." instead.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BL", .Index = 25, .Country_DE = "Saint-Barthélemy", .Country_EN = "Saint Barthélemy", .Country_FR = "Saint-Barthélemy"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BM", .Index = 26, .Country_DE = "Bermuda", .Country_EN = "Bermuda", .Country_FR = "Bermudes"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BN", .Index = 27, .Country_DE = "Brunei Darussalam", .Country_EN = "Brunei Darussalam", .Country_FR = "Brunei Darussalam"})
        ' Many English and French names put the descriptive part after a comma, as "Bolivia,
        ' Plurinational State of" does. A prefix search on "Bolivia" finds this entry, but an
        ' exact match on "Bolivia" does not. In German, an exact match on "Bolivien" works because
        ' that name has no addition.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BO", .Index = 28, .Country_DE = "Bolivien", .Country_EN = "Bolivia, Plurinational State of", .Country_FR = "Bolivie, L'état Plurinational de"})
        ' Names can contain commas, and all three do here. Code that writes names into
        ' comma-separated text must quote each field. Otherwise a reader that splits on commas
        ' sees "Bonaire" and " Sint Eustatius und Saba (Niederlande)" as two columns, and every
        ' later field shifts by one.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BQ", .Index = 29, .Country_DE = "Bonaire, Sint Eustatius und Saba (Niederlande)", .Country_EN = "Bonaire, Sint Eustatius and Saba", .Country_FR = "Bonaire, Saint-Eustache et Saba"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BR", .Index = 30, .Country_DE = "Brasilien", .Country_EN = "Brazil", .Country_FR = "Brésil"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BS", .Index = 31, .Country_DE = "Bahamas", .Country_EN = "Bahamas", .Country_FR = "Bahamas"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BT", .Index = 32, .Country_DE = "Bhutan", .Country_EN = "Bhutan", .Country_FR = "Bhoutan"})
        ' The French name is inverted as "Bouvet, Île", so it sorts under B. French island names
        ' are not written this way throughout. "IM" is "Île de Man" and "VG" is "Îles Vierges
        ' britanniques", which start with Î and so sort differently from the inverted ones.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BV", .Index = 33, .Country_DE = "Bouvetinsel", .Country_EN = "Bouvet Island", .Country_FR = "Bouvet, Île"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BW", .Index = 34, .Country_DE = "Botswana", .Country_EN = "Botswana", .Country_FR = "Botswana"})
        ' Here the bracketed addition comes after "Belarus". A German prefix search on "Weiß"
        ' therefore misses this entry, and only a substring search on the German field finds it.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BY", .Index = 35, .Country_DE = "Belarus (Weißrussland)", .Country_EN = "Belarus", .Country_FR = "Bélarus"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "BZ", .Index = 36, .Country_DE = "Belize", .Country_EN = "Belize", .Country_FR = "Belize"})
        ' This entry starts with a different letter depending on the language: "Kanada" under K in
        ' German, "Canada" under C in English and French. A name-sorted list changes its order
        ' when the display language changes, while this entry's Index stays 37.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CA", .Index = 37, .Country_DE = "Kanada", .Country_EN = "Canada", .Country_FR = "Canada"})
        ' Brackets are not only a German addition, since the English and French names here have
        ' one too. Because the bracket sits in the middle of the name, an exact match on "Cocos
        ' Islands" fails in English, and only a prefix search on "Cocos" finds the entry in every
        ' language.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CC", .Index = 38, .Country_DE = "Kokosinseln", .Country_EN = "Cocos (Keeling) Islands", .Country_FR = "Cocos (Keling), Îles"})
        ' The English and French names of this entry and of "CG" both begin with "Congo". A
        ' prefix match on "Congo" finds both entries, while an exact match on "Congo" finds
        ' only "CG" at Index 41.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CD", .Index = 39, .Country_DE = "Kongo, Demokratische Republik (ehem. Zaire)", .Country_EN = "Congo, The Democratic Republic of the", .Country_FR = "Congo, La République Démocratique du"})
        ' French names often start with the adjective after inversion, as "Centrafricaine,
        ' République" does here, along with "Tchèque, République" ("CZ") and "Dominicaine,
        ' République" ("DO"). A French prefix search on "République" finds none of these three,
        ' while a substring search finds all of them.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CF", .Index = 40, .Country_DE = "Zentralafrikanische Republik", .Country_EN = "Central African Republic", .Country_FR = "Centrafricaine, République"})
        ' The German name here is "Republik Kongo", so a German prefix search on "Kongo" finds
        ' only "CD" at Index 39, while a German substring search finds both entries. In English
        ' and French, the short "Congo" is this entry's full name.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CG", .Index = 41, .Country_DE = "Republik Kongo", .Country_EN = "Congo", .Country_FR = "Congo"})
        ' Some German names carry an addition in brackets, as here and on the entries for
        ' Belarus, Guernsey and Jersey. An exact match on a typed German name such as
        ' "Schweiz" does not find this entry, while the English "Switzerland" and French
        ' "Suisse" match exactly.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CH", .Index = 42, .Country_DE = "Schweiz (Helvetica)", .Country_EN = "Switzerland", .Country_FR = "Suisse"})
        ' Apostrophes like the one in "d'Ivoire" also appear in "Korea, Democratic People's
        ' Republic of", "Lao People's Democratic Republic" and some French names. Code that places
        ' a name inside a single-quoted literal, such as SQL text, must double the apostrophe or
        ' pass the name as a parameter. Otherwise the literal ends early, right after "d".
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CI", .Index = 43, .Country_DE = "Côte d'Ivoire (Elfenbeinküste)", .Country_EN = "Côte d'Ivoire", .Country_FR = "Côte d'Ivoire"})
        ' On this line Country_FR is set before Country_EN, unlike most entries. In an object
        ' initializer each value is still assigned to the property it names, so the order
        ' inside the braces does not change which name ends up in which field.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CK", .Index = 44, .Country_DE = "Cookinseln", .Country_FR = "Cook, Îles", .Country_EN = "Cook Islands"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CL", .Index = 45, .Country_DE = "Chile", .Country_EN = "Chile", .Country_FR = "Chili"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CM", .Index = 46, .Country_DE = "Kamerun", .Country_EN = "Cameroon", .Country_FR = "Cameroun"})
        ' The English name "China" is also contained in "Taiwan, Province of China" ("TW", Index
        ' 227), so an English substring search on "China" returns two entries. The German name of
        ' "TW" is just "Taiwan", so a German substring search on "China" returns only this entry.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CN", .Index = 47, .Country_DE = "China, Volksrepublik", .Country_EN = "China", .Country_FR = "Chine"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CO", .Index = 48, .Country_DE = "Kolumbien", .Country_EN = "Colombia", .Country_FR = "Colombie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CR", .Index = 49, .Country_DE = "Costa Rica", .Country_EN = "Costa Rica", .Country_FR = "Costa Rica"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CU", .Index = 50, .Country_DE = "Kuba", .Country_EN = "Cuba", .Country_FR = "Cuba"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CV", .Index = 51, .Country_DE = "Kap Verde", .Country_EN = "Cape Verde", .Country_FR = "Cap-Vert"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CW", .Index = 52, .Country_DE = "Curaçao", .Country_EN = "Curaçao", .Country_FR = "Curaçao"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CX", .Index = 53, .Country_DE = "Weihnachtsinsel", .Country_EN = "Christmas Island", .Country_FR = "Christmas, Île"})
        ' "Zypern" starts with Z, so a German name-sorted list places this entry (Index 54) among
        ' its last names, next to "Zentralafrikanische Republik" of "CF". In English and French it
        ' sorts under C.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CY", .Index = 54, .Country_DE = "Zypern", .Country_EN = "Cyprus", .Country_FR = "Chypre"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "CZ", .Index = 55, .Country_DE = "Tschechische Republik", .Country_EN = "Czech Republic", .Country_FR = "Tchèque, République"})
        ' Codes are stored in upper case only. A case-sensitive match on "de" finds nothing,
        ' while "DE" finds this entry at Index 56. Because the list is in ordinal code order,
        ' a binary search on the code with an ordinal comparison reaches the same entry a
        ' linear scan does.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "DE", .Index = 56, .Country_DE = "Deutschland", .Country_EN = "Germany", .Country_FR = "Allemagne"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "DJ", .Index = 57, .Country_DE = "Dschibuti", .Country_EN = "Djibouti", .Country_FR = "Djibouti"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "DK", .Index = 58, .Country_DE = "Dänemark", .Country_EN = "Denmark", .Country_FR = "Danemark"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "DM", .Index = 59, .Country_DE = "Dominica", .Country_EN = "Dominica", .Country_FR = "Dominique"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "DO", .Index = 60, .Country_DE = "Dominikanische Republik", .Country_EN = "Dominican Republic", .Country_FR = "Dominicaine, République"})
        ' "Albania" (Index 5) and "Algeria" (Index 61) sit next to each other in an English name
        ' list but 56 positions apart in this table, because their codes "AL" and "DZ" start with
        ' different letters.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "DZ", .Index = 61, .Country_DE = "Algerien", .Country_EN = "Algeria", .Country_FR = "Algérie"})
        ' Several French names start with É: this one, "Égypte" ("EG"), "Érythrée" ("ER"),
        ' "Éthiopie" ("ET") and "États-Unis" ("US"). An ordinal sort of the French field puts all
        ' five after "Zimbabwe", so "ZW" is not the last French name in such a list.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "EC", .Index = 62, .Country_DE = "Ecuador", .Country_EN = "Ecuador", .Country_FR = "Équateur"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "EE", .Index = 63, .Country_DE = "Estland", .Country_EN = "Estonia", .Country_FR = "Estonie"})
        ' Three German names start with Ä: this one, "Äthiopien" ("ET") and "Äquatorialguinea"
        ' ("GQ"). Their English names all start with E, and their codes with E or G, so German
        ' users scanning by first letter look under a different letter than users of the other
        ' languages.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "EG", .Index = 64, .Country_DE = "Ägypten", .Country_EN = "Egypt", .Country_FR = "Égypte"})
        ' Each language files this entry under its own initial. "Westsahara" and "Western Sahara"
        ' sort under W, but "Sahara Occidental" sorts under S in French.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "EH", .Index = 65, .Country_DE = "Westsahara", .Country_EN = "Western Sahara", .Country_FR = "Sahara Occidental"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "ER", .Index = 66, .Country_DE = "Eritrea", .Country_EN = "Eritrea", .Country_FR = "Érythrée"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "ES", .Index = 67, .Country_DE = "Spanien", .Country_EN = "Spain", .Country_FR = "Espagne"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "ET", .Index = 68, .Country_DE = "Äthiopien", .Country_EN = "Ethiopia", .Country_FR = "Éthiopie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "FI", .Index = 69, .Country_DE = "Finnland", .Country_EN = "Finland", .Country_FR = "Finlande"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "FJ", .Index = 70, .Country_DE = "Fidschi", .Country_EN = "Fiji", .Country_FR = "Fidji"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "FK", .Index = 71, .Country_DE = "Falklandinseln", .Country_EN = "Falkland Islands (Malvinas)", .Country_FR = "Falkland, Îles (Malvinas)"})
        ' A code's first letter need not match any of its names. Here the code starts with F,
        ' while all three names start with M, so a user looking for "Micronesia" by first letter
        ' finds it in a name list but not in a list of codes.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "FM", .Index = 72, .Country_DE = "Mikronesien", .Country_EN = "Micronesia, Federated States of", .Country_FR = "Micronésie, États Fédérés de"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "FO", .Index = 73, .Country_DE = "Färöer", .Country_EN = "Faroe Islands", .Country_FR = "Féroé, Îles"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "FR", .Index = 74, .Country_DE = "Frankreich", .Country_EN = "France", .Country_FR = "France"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GA", .Index = 75, .Country_DE = "Gabun", .Country_EN = "Gabon", .Country_FR = "Gabon"})
        ' At 52 characters, this German name is much longer than most; "Deutschland", for
        ' comparison, has 11. A control sized for typical names will cut it off when German is
        ' shown.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GB", .Index = 76, .Country_DE = "Vereinigtes Königreich Großbritannien und Nordirland", .Country_EN = "United Kingdom", .Country_FR = "Royaume-Uni"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GD", .Index = 77, .Country_DE = "Grenada", .Country_EN = "Grenada", .Country_FR = "Grenade"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GE", .Index = 78, .Country_DE = "Georgien", .Country_EN = "Georgia", .Country_FR = "Géorgie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GF", .Index = 79, .Country_DE = "Französisch-Guayana", .Country_EN = "French Guiana", .Country_FR = "Guyane Française"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GG", .Index = 80, .Country_DE = "Guernsey (Kanalinsel)", .Country_EN = "Guernsey", .Country_FR = "Guernesey"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GH", .Index = 81, .Country_DE = "Ghana", .Country_EN = "Ghana", .Country_FR = "Ghana"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GI", .Index = 82, .Country_DE = "Gibraltar", .Country_EN = "Gibraltar", .Country_FR = "Gibraltar"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GL", .Index = 83, .Country_DE = "Grönland", .Country_EN = "Greenland", .Country_FR = "Groenland"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GM", .Index = 84, .Country_DE = "Gambia", .Country_EN = "Gambia", .Country_FR = "Gambie"})
        ' An English substring search for "Guinea" matches four entries: this one, "Equatorial
        ' Guinea" ("GQ", 87), "Guinea-Bissau" ("GW", 92) and "Papua New Guinea" ("PG", 175). An
        ' exact match on "Guinea", in German or English, finds only this entry at Index 85.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GN", .Index = 85, .Country_DE = "Guinea", .Country_EN = "Guinea", .Country_FR = "Guinée"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GP", .Index = 86, .Country_DE = "Guadeloupe", .Country_EN = "Guadeloupe", .Country_FR = "Guadeloupe"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GQ", .Index = 87, .Country_DE = "Äquatorialguinea", .Country_EN = "Equatorial Guinea", .Country_FR = "Guinée équatoriale"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GR", .Index = 88, .Country_DE = "Griechenland", .Country_EN = "Greece", .Country_FR = "Grèce"})
        ' "Georgia" is contained in this English name and is the whole English name of "GE" at
        ' Index 78, so an English substring search matches both. In French, a prefix search on
        ' "Géorgie" matches both too, since "Géorgie du Sud-et-les Îles Sandwich du Sud" begins
        ' with it.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GS", .Index = 89, .Country_DE = "Südgeorgien und die Südlichen Sandwichinseln", .Country_EN = "South Georgia and the South Sandwich Islands", .Country_FR = "Géorgie du Sud-et-les Îles Sandwich du Sud"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GT", .Index = 90, .Country_DE = "Guatemala", .Country_EN = "Guatemala", .Country_FR = "Guatemala"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GU", .Index = 91, .Country_DE = "Guam", .Country_EN = "Guam", .Country_FR = "Guam"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GW", .Index = 92, .Country_DE = "Guinea-Bissau", .Country_EN = "Guinea-Bissau", .Country_FR = "Guinée-Bissau"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "GY", .Index = 93, .Country_DE = "Guyana", .Country_EN = "Guyana", .Country_FR = "Guyana"})
        ' German writes "Hongkong" as one word, while English and French write "Hong Kong". An
        ' exact match on "Hong Kong" succeeds through the English or French field but fails on the
        ' German one. A search limited to German needs the one-word spelling.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "HK", .Index = 94, .Country_DE = "Hongkong", .Country_EN = "Hong Kong", .Country_FR = "Hong Kong"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "HM", .Index = 95, .Country_DE = "Heard und McDonaldinseln", .Country_EN = "Heard Island and McDonald Islands", .Country_FR = "Heard-et-Îles MacDonald, Île"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "HN", .Index = 96, .Country_DE = "Honduras", .Country_EN = "Honduras", .Country_FR = "Honduras"})
        ' Code "HR" (Index 97) sits among the H codes. The names sort under C in English and
        ' French ("Croatia", "Croatie") and under K in German ("Kroatien"), so none of the three
        ' name lists places it near H.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "HR", .Index = 97, .Country_DE = "Kroatien", .Country_EN = "Croatia", .Country_FR = "Croatie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "HT", .Index = 98, .Country_DE = "Haiti", .Country_EN = "Haiti", .Country_FR = "Haïti"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "HU", .Index = 99, .Country_DE = "Ungarn", .Country_EN = "Hungary", .Country_FR = "Hongrie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "ID", .Index = 100, .Country_DE = "Indonesien", .Country_EN = "Indonesia", .Country_FR = "Indonésie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "IE", .Index = 101, .Country_DE = "Irland", .Country_EN = "Ireland", .Country_FR = "Irlande"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "IL", .Index = 102, .Country_DE = "Israel", .Country_EN = "Israel", .Country_FR = "Israël"})
        ' This French name starts with "Île" rather than using the inverted "Bouvet, Île" form.
        ' The English "Isle of Man" and German "Insel Man" sort under I. The French name starts
        ' with Î, which an ordinal sort places after every plain-letter name.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "IM", .Index = 103, .Country_DE = "Insel Man", .Country_EN = "Isle of Man", .Country_FR = "Île de Man"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "IN", .Index = 104, .Country_DE = "Indien", .Country_EN = "India", .Country_FR = "Inde"})
        ' The French name is inverted, so a French prefix search on "Territoire" fails and only
        ' "Océan" finds it. In German, a prefix search on "Britische" matches both this entry and
        ' "VG" ("Britische Jungferninseln"). In English, "British" prefixes only this entry,
        ' because the "VG" name starts with "Virgin".
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "IO", .Index = 105, .Country_DE = "Britisches Territorium im Indischen Ozean", .Country_EN = "British Indian Ocean Territory", .Country_FR = "Océan Indien, Territoire britannique de l'"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "IQ", .Index = 106, .Country_DE = "Irak", .Country_EN = "Iraq", .Country_FR = "Iraq"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "IR", .Index = 107, .Country_DE = "Iran, Islamische Republik", .Country_EN = "Iran, Islamic Republic of", .Country_FR = "Iran, République islamique d'"})
        ' The German "Island" is an exact match only for this entry. The same word appears inside
        ' many English names, such as "Bouvet Island", "Christmas Island" and "Cook Islands". A
        ' substring search for "Island" across all fields therefore returns those entries as well
        ' as this one.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "IS", .Index = 108, .Country_DE = "Island", .Country_EN = "Iceland", .Country_FR = "Islande"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "IT", .Index = 109, .Country_DE = "Italien", .Country_EN = "Italy", .Country_FR = "Italie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "JE", .Index = 110, .Country_DE = "Jersey (Kanalinsel)", .Country_EN = "Jersey", .Country_FR = "Jersey"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "JM", .Index = 111, .Country_DE = "Jamaika", .Country_EN = "Jamaica", .Country_FR = "Jamaïque"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "JO", .Index = 112, .Country_DE = "Jordanien", .Country_EN = "Jordan", .Country_FR = "Jordanie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "JP", .Index = 113, .Country_DE = "Japan", .Country_EN = "Japan", .Country_FR = "Japon"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "KE", .Index = 114, .Country_DE = "Kenia", .Country_EN = "Kenya", .Country_FR = "Kenya"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "KG", .Index = 115, .Country_DE = "Kirgisistan", .Country_EN = "Kyrgyzstan", .Country_FR = "Kirghizistan"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "KH", .Index = 116, .Country_DE = "Kambodscha", .Country_EN = "Cambodia", .Country_FR = "Cambodge"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "KI", .Index = 117, .Country_DE = "Kiribati", .Country_EN = "Kiribati", .Country_FR = "Kiribati"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "KM", .Index = 118, .Country_DE = "Komoren", .Country_EN = "Comoros", .Country_FR = "Comores"})
        ' German shortens "Saint" to "St." here and for "LC", "SH" and "VC", but "BL", "MF" and
        ' "PM" keep "Saint-". A German prefix search on "Saint" therefore misses this entry, and a
        ' search on "St." misses those three.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "KN", .Index = 119, .Country_DE = "St. Kitts und Nevis", .Country_EN = "Saint Kitts and Nevis", .Country_FR = "Saint-Kitts-et-Nevis"})
        ' This entry and "KR" both begin with "Korea, " in every language. A prefix search on
        ' the short name matches two entries, so a lookup by name needs the full text to pick
        ' one.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "KP", .Index = 120, .Country_DE = "Korea, Demokratische Volksrepublik (Nordkorea)", .Country_EN = "Korea, Democratic People's Republic of", .Country_FR = "Corée, République Populaire Démocratique de"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "KR", .Index = 121, .Country_DE = "Korea, Republik (Südkorea)", .Country_EN = "Korea, Republic of", .Country_FR = "Corée, République de"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "KW", .Index = 122, .Country_DE = "Kuwait", .Country_EN = "Kuwait", .Country_FR = "Koweït"})
        ' This entry starts with K in German ("Kaimaninseln") and with C in English and French.
        ' The French "Caïmans, Îles" also has ï, so an unaccented French search on "Caimans" finds
        ' it only when marks are ignored.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "KY", .Index = 123, .Country_DE = "Kaimaninseln", .Country_EN = "Cayman Islands", .Country_FR = "Caïmans, Îles"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "KZ", .Index = 124, .Country_DE = "Kasachstan", .Country_EN = "Kazakhstan", .Country_FR = "Kazakhstan"})
        ' Only the German name contains "Laos", while English and French write "Lao". A substring
        ' search for "Laos" finds this entry only through its German field, while a search for
        ' "Lao" matches it in all three languages.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "LA", .Index = 125, .Country_DE = "Laos, Demokratische Volksrepublik", .Country_EN = "Lao People's Democratic Republic", .Country_FR = "Lao, République Démocratique Populaire"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "LB", .Index = 126, .Country_DE = "Libanon", .Country_EN = "Lebanon", .Country_FR = "Liban"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "LC", .Index = 127, .Country_DE = "St. Lucia", .Country_EN = "Saint Lucia", .Country_FR = "Sainte-Lucie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "LI", .Index = 128, .Country_DE = "Liechtenstein", .Country_EN = "Liechtenstein", .Country_FR = "Liechtenstein"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "LK", .Index = 129, .Country_DE = "Sri Lanka", .Country_EN = "Sri Lanka", .Country_FR = "Sri Lanka"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "LR", .Index = 130, .Country_DE = "Liberia", .Country_EN = "Liberia", .Country_FR = "Libéria"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "LS", .Index = 131, .Country_DE = "Lesotho", .Country_EN = "Lesotho", .Country_FR = "Lesotho"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "LT", .Index = 132, .Country_DE = "Litauen", .Country_EN = "Lithuania", .Country_FR = "Lituanie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "LU", .Index = 133, .Country_DE = "Luxemburg", .Country_EN = "Luxembourg", .Country_FR = "Luxembourg"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "LV", .Index = 134, .Country_DE = "Lettland", .Country_EN = "Latvia", .Country_FR = "Lettonie"})
        ' The German name starts with "Libysch-" and puts "Libyen" in brackets at the end, so a
        ' German prefix search on "Libyen" misses this entry. The English "Libya" and French
        ' "Libye" are single words and match exactly.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "LY", .Index = 135, .Country_DE = "Libysch-Arabische Dschamahirija (Libyen)", .Country_EN = "Libya", .Country_FR = "Libye"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MA", .Index = 136, .Country_DE = "Marokko", .Country_EN = "Morocco", .Country_FR = "Maroc"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MC", .Index = 137, .Country_DE = "Monaco", .Country_EN = "Monaco", .Country_FR = "Monaco"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MD", .Index = 138, .Country_DE = "Moldawien (Republik Moldau)", .Country_EN = "Moldova, Republic of", .Country_FR = "Moldova, République de"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "ME", .Index = 139, .Country_DE = "Montenegro", .Country_EN = "Montenegro", .Country_FR = "Monténégro"})
        ' Here all three names have a bracketed addition. The German bracket is abbreviated as
        ' "franz. Teil", so a German substring search on "französisch" does not find this entry,
        ' while the French "française" and English "french" appear in full.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MF", .Index = 140, .Country_DE = "Saint-Martin (franz. Teil)", .Country_EN = "Saint Martin (french Part)", .Country_FR = "Saint-Martin (Partie française)"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MG", .Index = 141, .Country_DE = "Madagaskar", .Country_EN = "Madagascar", .Country_FR = "Madagascar"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MH", .Index = 142, .Country_DE = "Marshallinseln", .Country_EN = "Marshall Islands", .Country_FR = "Marshall, Îles"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MK", .Index = 143, .Country_DE = "Mazedonien, ehem. jugoslawische Republik", .Country_EN = "Macedonia, The Former Yugoslav Republic of", .Country_FR = "Macédoine, L'Ex-République Yougoslave de"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "ML", .Index = 144, .Country_DE = "Mali", .Country_EN = "Mali", .Country_FR = "Mali"})
        ' Only the German name adds "(Burma)". A search for "Burma" finds this entry only through
        ' the German field, and only with substring matching.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MM", .Index = 145, .Country_DE = "Myanmar (Burma)", .Country_EN = "Myanmar", .Country_FR = "Myanmar"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MN", .Index = 146, .Country_DE = "Mongolei", .Country_EN = "Mongolia", .Country_FR = "Mongolie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MO", .Index = 147, .Country_DE = "Macao", .Country_EN = "Macao", .Country_FR = "Macao"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MP", .Index = 148, .Country_DE = "Nördliche Marianen", .Country_EN = "Northern Mariana Islands", .Country_FR = "Mariannes du Nord, Îles"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MQ", .Index = 149, .Country_DE = "Martinique", .Country_EN = "Martinique", .Country_FR = "Martinique"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MR", .Index = 150, .Country_DE = "Mauretanien", .Country_EN = "Mauritania", .Country_FR = "Mauritanie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MS", .Index = 151, .Country_DE = "Montserrat", .Country_EN = "Montserrat", .Country_FR = "Montserrat"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MT", .Index = 152, .Country_DE = "Malta", .Country_EN = "Malta", .Country_FR = "Malte"})
        ' An English prefix search on "Mauri" matches "Mauritania" ("MR", 150) and "Mauritius"
        ' (this entry, 153). In French, "Maur" matches "Mauritanie" and "Maurice". The German
        ' "Mauretanien" differs at the fifth letter, so "Mauri" in German finds only this entry.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MU", .Index = 153, .Country_DE = "Mauritius", .Country_EN = "Mauritius", .Country_FR = "Maurice"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MV", .Index = 154, .Country_DE = "Malediven", .Country_EN = "Maldives", .Country_FR = "Maldives"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MW", .Index = 155, .Country_DE = "Malawi", .Country_EN = "Malawi", .Country_FR = "Malawi"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MX", .Index = 156, .Country_DE = "Mexiko", .Country_EN = "Mexico", .Country_FR = "Mexique"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MY", .Index = 157, .Country_DE = "Malaysia", .Country_EN = "Malaysia", .Country_FR = "Malaisie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "MZ", .Index = 158, .Country_DE = "Mosambik", .Country_EN = "Mozambique", .Country_FR = "Mozambique"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "NA", .Index = 159, .Country_DE = "Namibia", .Country_EN = "Namibia", .Country_FR = "Namibie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "NC", .Index = 160, .Country_DE = "Neukaledonien", .Country_EN = "New Caledonia", .Country_FR = "Nouvelle-Calédonie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "NE", .Index = 161, .Country_DE = "Niger", .Country_EN = "Niger", .Country_FR = "Niger"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "NF", .Index = 162, .Country_DE = "Norfolkinsel", .Country_EN = "Norfolk Island", .Country_FR = "Norfolk, Île"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "NG", .Index = 163, .Country_DE = "Nigeria", .Country_EN = "Nigeria", .Country_FR = "Nigéria"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "NI", .Index = 164, .Country_DE = "Nicaragua", .Country_EN = "Nicaragua", .Country_FR = "Nicaragua"})
        ' The French name "Pays-Bas" starts with P, while the German and English names start with
        ' N. A French name-sorted list therefore moves this entry well away from its neighbours in
        ' the table.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "NL", .Index = 165, .Country_DE = "Niederlande", .Country_EN = "Netherlands", .Country_FR = "Pays-Bas"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "NO", .Index = 166, .Country_DE = "Norwegen", .Country_EN = "Norway", .Country_FR = "Norvège"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "NP", .Index = 167, .Country_DE = "Nepal", .Country_EN = "Nepal", .Country_FR = "Népal"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "NR", .Index = 168, .Country_DE = "Nauru", .Country_EN = "Nauru", .Country_FR = "Nauru"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "NU", .Index = 169, .Country_DE = "Niue", .Country_EN = "Niue", .Country_FR = "Niué"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "NZ", .Index = 170, .Country_DE = "Neuseeland", .Country_EN = "New Zealand", .Country_FR = "Nouvelle-Zélande"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "OM", .Index = 171, .Country_DE = "Oman", .Country_EN = "Oman", .Country_FR = "Oman"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "PA", .Index = 172, .Country_DE = "Panama", .Country_EN = "Panama", .Country_FR = "Panama"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "PE", .Index = 173, .Country_DE = "Peru", .Country_EN = "Peru", .Country_FR = "Pérou"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "PF", .Index = 174, .Country_DE = "Französisch-Polynesien", .Country_EN = "French Polynesia", .Country_FR = "Polynésie française"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "PG", .Index = 175, .Country_DE = "Papua-Neuguinea", .Country_EN = "Papua New Guinea", .Country_FR = "Papouasie-Nouvelle-Guinée"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "PH", .Index = 176, .Country_DE = "Philippinen", .Country_EN = "Philippines", .Country_FR = "Philippines"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "PK", .Index = 177, .Country_DE = "Pakistan", .Country_EN = "Pakistan", .Country_FR = "Pakistan"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "PL", .Index = 178, .Country_DE = "Polen", .Country_EN = "Poland", .Country_FR = "Pologne"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "PM", .Index = 179, .Country_DE = "Saint-Pierre und Miquelon", .Country_EN = "Saint Pierre and Miquelon", .Country_FR = "Saint-Pierre-et-Miquelon"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "PN", .Index = 180, .Country_DE = "Pitcairninseln", .Country_EN = "Pitcairn", .Country_FR = "Pitcairn"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "PR", .Index = 181, .Country_DE = "Puerto Rico", .Country_EN = "Puerto Rico", .Country_FR = "Porto Rico"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "PS", .Index = 182, .Country_DE = "Palästinensische Autonomiegebiete", .Country_EN = "Palestinian Territory, Occupied", .Country_FR = "Palestinien Occupé, Territoire"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "PT", .Index = 183, .Country_DE = "Portugal", .Country_EN = "Portugal", .Country_FR = "Portugal"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "PW", .Index = 184, .Country_DE = "Palau", .Country_EN = "Palau", .Country_FR = "Palaos"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "PY", .Index = 185, .Country_DE = "Paraguay", .Country_EN = "Paraguay", .Country_FR = "Paraguay"})
        ' "QA" is the only code starting with Q. Its German name "Katar" sorts under K, while the
        ' English and French "Qatar" sort under Q.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "QA", .Index = 186, .Country_DE = "Katar", .Country_EN = "Qatar", .Country_FR = "Qatar"})
        ' The three names are identical and all contain é. A user who types "Reunion" without the
        ' accent gets no match in any field with an ordinal comparison, so a language switch does
        ' not help here.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "RE", .Index = 187, .Country_DE = "Réunion", .Country_EN = "Réunion", .Country_FR = "Réunion"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "RO", .Index = 188, .Country_DE = "Rumänien", .Country_EN = "Romania", .Country_FR = "Roumanie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "RS", .Index = 189, .Country_DE = "Serbien", .Country_EN = "Serbia", .Country_FR = "Serbie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "RU", .Index = 190, .Country_DE = "Russische Föderation", .Country_EN = "Russian Federation", .Country_FR = "Russie, Fédération de"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "RW", .Index = 191, .Country_DE = "Ruanda", .Country_EN = "Rwanda", .Country_FR = "Rwanda"})
        ' The French name "Arabie saoudite" starts with A. A French name-sorted list places this
        ' entry (Index 192) near the top, while German and English sort it under S.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SA", .Index = 192, .Country_DE = "Saudi-Arabien", .Country_EN = "Saudi Arabia", .Country_FR = "Arabie saoudite"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SB", .Index = 193, .Country_DE = "Salomonen", .Country_EN = "Solomon Islands", .Country_FR = "Salomon, Îles"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SC", .Index = 194, .Country_DE = "Seychellen", .Country_EN = "Seychelles", .Country_FR = "Seychelles"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SD", .Index = 195, .Country_DE = "Sudan", .Country_EN = "Sudan", .Country_FR = "Soudan"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SE", .Index = 196, .Country_DE = "Schweden", .Country_EN = "Sweden", .Country_FR = "Suède"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SG", .Index = 197, .Country_DE = "Singapur", .Country_EN = "Singapore", .Country_FR = "Singapour"})
        ' The German name gives only "St. Helena", while English and French also list Ascension
        ' and Tristan da Cunha. A search for "Ascension" finds this entry through the English or
        ' French field but never through the German one.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SH", .Index = 198, .Country_DE = "St. Helena", .Country_EN = "Saint Helena, Ascension and Tristan da Cunha", .Country_FR = "Sainte-Hélène, Ascension et Tristan da Cunha"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SI", .Index = 199, .Country_DE = "Slowenien", .Country_EN = "Slovenia", .Country_FR = "Slovénie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SJ", .Index = 200, .Country_DE = "Svalbard und Jan Mayen", .Country_EN = "Svalbard and Jan Mayen", .Country_FR = "Svalbard et Île Jan Mayen"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SK", .Index = 201, .Country_DE = "Slowakei", .Country_EN = "Slovakia", .Country_FR = "Slovaquie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SL", .Index = 202, .Country_DE = "Sierra Leone", .Country_EN = "Sierra Leone", .Country_FR = "Sierra Leone"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SM", .Index = 203, .Country_DE = "San Marino", .Country_EN = "San Marino", .Country_FR = "Saint-Marin"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SN", .Index = 204, .Country_DE = "Senegal", .Country_EN = "Senegal", .Country_FR = "Sénégal"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SO", .Index = 205, .Country_DE = "Somalia", .Country_EN = "Somalia", .Country_FR = "Somalie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SR", .Index = 206, .Country_DE = "Suriname", .Country_EN = "Suriname", .Country_FR = "Suriname"})
        ' An English substring search for "Sudan" matches "SD" (Index 195) and this entry, and a
        ' French prefix search on "Soudan" matches both as well. An exact match on "Sudan" finds
        ' only "SD".
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SS", .Index = 207, .Country_DE = "Südsudan", .Country_EN = "South Sudan", .Country_FR = "Soudan du Sud"})
        ' The German and French names carry marks (ã, é, í), but the English "Sao Tome and
        ' Principe" has none. An ordinal exact match on "Sao Tome and Principe" succeeds only
        ' through the English field.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "ST", .Index = 208, .Country_DE = "São Tomé und Príncipe", .Country_EN = "Sao Tome and Principe", .Country_FR = "Sao Tomé-et-Principe"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SV", .Index = 209, .Country_DE = "El Salvador", .Country_EN = "El Salvador", .Country_FR = "El Salvador"})
        ' In French, this entry and "MF" both begin with "Saint-Martin", and only the text in
        ' brackets tells them apart. In English they differ from the first word on: "Sint
        ' Maarten" here, "Saint Martin" there.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SX", .Index = 210, .Country_DE = "Sint Maarten (niederl. Teil)", .Country_EN = "Sint Maarten (Dutch Part)", .Country_FR = "Saint-Martin (Partie néerlandaise)"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SY", .Index = 211, .Country_DE = "Syrien, Arabische Republik", .Country_EN = "Syrian Arab Republic", .Country_FR = "Syrienne, République Arabe"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "SZ", .Index = 212, .Country_DE = "Swasiland", .Country_EN = "Swaziland", .Country_FR = "Swaziland"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TC", .Index = 213, .Country_DE = "Turks- und Caicosinseln", .Country_EN = "Turks and Caicos Islands", .Country_FR = "Turks-et-Caïcos, Îles"})
        ' Code "TD" places this entry among the T codes, but the English name "Chad" sorts under
        ' C. The German "Tschad" and French "Tchad" both sort under T.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TD", .Index = 214, .Country_DE = "Tschad", .Country_EN = "Chad", .Country_FR = "Tchad"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TF", .Index = 215, .Country_DE = "Französische Süd- und Antarktisgebiete", .Country_EN = "French Southern Territories", .Country_FR = "Terres australes françaises"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TG", .Index = 216, .Country_DE = "Togo", .Country_EN = "Togo", .Country_FR = "Togo"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TH", .Index = 217, .Country_DE = "Thailand", .Country_EN = "Thailand", .Country_FR = "Thaïlande"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TJ", .Index = 218, .Country_DE = "Tadschikistan", .Country_EN = "Tajikistan", .Country_FR = "Tadjikistan"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TK", .Index = 219, .Country_DE = "Tokelau", .Country_EN = "Tokelau", .Country_FR = "Tokelau"})
        ' The German name begins with "Osttimor" and holds "Timor-Leste" only in brackets. A
        ' German prefix search on "Timor" misses this entry, while the English and French fields
        ' match it.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TL", .Index = 220, .Country_DE = "Osttimor (Timor-Leste)", .Country_EN = "Timor-Leste", .Country_FR = "Timor-Leste"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TM", .Index = 221, .Country_DE = "Turkmenistan", .Country_EN = "Turkmenistan", .Country_FR = "Turkménistan"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TN", .Index = 222, .Country_DE = "Tunesien", .Country_EN = "Tunisia", .Country_FR = "Tunisie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TO", .Index = 223, .Country_DE = "Tonga", .Country_EN = "Tonga", .Country_FR = "Tonga"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TR", .Index = 224, .Country_DE = "Türkei", .Country_EN = "Turkey", .Country_FR = "Turquie"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TT", .Index = 225, .Country_DE = "Trinidad und Tobago", .Country_EN = "Trinidad and Tobago", .Country_FR = "Trinité-et-Tobago"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TV", .Index = 226, .Country_DE = "Tuvalu", .Country_EN = "Tuvalu", .Country_FR = "Tuvalu"})
        ' The French name is written "Taïwan" with ï, while German and English use "Taiwan". A
        ' French exact or prefix search on "Taiwan" without the mark fails unless marks are
        ' ignored.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TW", .Index = 227, .Country_DE = "Taiwan", .Country_EN = "Taiwan, Province of China", .Country_FR = "Taïwan, Province de Chine"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "TZ", .Index = 228, .Country_DE = "Tansania, Vereinigte Republik", .Country_EN = "Tanzania, United Republic of", .Country_FR = "Tanzanie, République-Unie de"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "UA", .Index = 229, .Country_DE = "Ukraine", .Country_EN = "Ukraine", .Country_FR = "Ukraine"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "UG", .Index = 230, .Country_DE = "Uganda", .Country_EN = "Uganda", .Country_FR = "Ouganda"})
        ' The German name is exactly the English text, so a German list shows an English name for
        ' this entry. A German prefix search on "United States" finds only this entry, while the
        ' same search in English also finds "US" at Index 232.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "UM", .Index = 231, .Country_DE = "United States Minor Outlying Islands", .Country_EN = "United States Minor Outlying Islands", .Country_FR = "Îles Mineures Éloignées des États-Unis"})
        ' A German prefix search on "Vereinigte" matches three entries: "AE" ("Vereinigte
        ' Arabische Emirate"), "GB" ("Vereinigtes Königreich…") and this one. The prefix needs the
        ' word that follows before the results narrow to one.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "US", .Index = 232, .Country_DE = "Vereinigte Staaten von Amerika", .Country_EN = "United States of America", .Country_FR = "États-Unis"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "UY", .Index = 233, .Country_DE = "Uruguay", .Country_EN = "Uruguay", .Country_FR = "Uruguay"})
        ' The French names of this entry and "UG" both start with "Ou" ("Ouzbékistan", "Ouganda").
        ' A French list files them under O, although their codes and the other languages' names
        ' start with U.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "UZ", .Index = 234, .Country_DE = "Usbekistan", .Country_EN = "Uzbekistan", .Country_FR = "Ouzbékistan"})
        ' Same mixed field order as the Cook Islands entry. The values still go to the
        ' properties they name.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "VA", .Index = 235, .Country_DE = "Vatikanstadt", .Country_FR = "Saint-Siège (État de la Cité du Vatican)", .Country_EN = "Holy See (Vatican City State)"})
        ' The mixed field order continues here and on "VE". Each value still goes to the property
        ' it names, so the French and English texts end up in the right fields.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "VC", .Index = 236, .Country_DE = "St. Vincent und die Grenadinen", .Country_FR = "Saint-Vincent-et-les-Grenadines", .Country_EN = "Saint Vincent and the Grenadines"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "VE", .Index = 237, .Country_DE = "Venezuela", .Country_FR = "Venezuela, République Bolivarienne du", .Country_EN = "Venezuela, Bolivarian Republic of"})
        ' The English names here and on "VI" both begin "Virgin Islands, ", and the French names
        ' both begin "Îles Vierges". A prefix search in either language returns both entries. The
        ' German names differ from the first word ("Britische", "Amerikanische").
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "VG", .Index = 238, .Country_DE = "Britische Jungferninseln", .Country_EN = "Virgin Islands, British", .Country_FR = "Îles Vierges britanniques"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "VI", .Index = 239, .Country_DE = "Amerikanische Jungferninseln", .Country_EN = "Virgin Islands, U.S.", .Country_FR = "Îles Vierges des États-Unis"})
        ' English and French write "Viet Nam" as two words, German "Vietnam" as one. An exact
        ' match on "Vietnam" succeeds only through the German field.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "VN", .Index = 240, .Country_DE = "Vietnam", .Country_EN = "Viet Nam", .Country_FR = "Viet Nam"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "VU", .Index = 241, .Country_DE = "Vanuatu", .Country_EN = "Vanuatu", .Country_FR = "Vanuatu"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "WF", .Index = 242, .Country_DE = "Wallis und Futuna", .Country_EN = "Wallis and Futuna", .Country_FR = "Wallis et Futuna"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "WS", .Index = 243, .Country_DE = "Samoa", .Country_EN = "Samoa", .Country_FR = "Samoa"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "YE", .Index = 244, .Country_DE = "Jemen", .Country_EN = "Yemen", .Country_FR = "Yémen"})
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "YT", .Index = 245, .Country_DE = "Mayotte", .Country_EN = "Mayotte", .Country_FR = "Mayotte"})
        ' The French name "Afrique du Sud" starts with A, so a French name-sorted list puts this
        ' entry (Index 246) near the top. The German "Südafrika" sorts under S and the English
        ' "South Africa" under S too.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "ZA", .Index = 246, .Country_DE = "Südafrika", .Country_EN = "South Africa", .Country_FR = "Afrique du Sud"})
        ' The German names "Sambia" here and "Simbabwe" for "ZW" both start with S, while English
        ' and French sort both under Z. In a German name list, the last two codes of the table
        ' land among the S names.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "ZM", .Index = 247, .Country_DE = "Sambia", .Country_EN = "Zambia", .Country_FR = "Zambie"})
        ' The last entry's Index of 248 must stay equal to Count minus 1. A new entry belongs
        ' after this line with Index 249 only if its code sorts after "ZW". Otherwise it goes
        ' at its place in code order, and every later Index is raised by one.
        Me._TableISO3166.Add(New ISO3166() With {.TwoLetterCode = "ZW", .Index = 248, .Country_DE = "Simbabwe", .Country_EN = "Zimbabwe", .Country_FR = "Zimbabwe"})
    End Sub
#End Region
End Class
