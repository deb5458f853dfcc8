Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SellaVia.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die All-Dateien (*.*) |*.* ähnelt.
        '''</summary>
        Friend ReadOnly Property AllFiles() As String
            Get
                Return ResourceManager.GetString("AllFiles", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die An open bracket Was not closed properly ähnelt.
        '''</summary>
        Friend ReadOnly Property AnOpenBracketWasNotClosedProperly() As String
            Get
                Return ResourceManager.GetString("AnOpenBracketWasNotClosedProperly", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Date text ähnelt.
        '''</summary>
        Friend ReadOnly Property DateText() As String
            Get
                Return ResourceManager.GetString("DateText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge für den Entwickler.
        '''</summary>
        Friend ReadOnly Property Development() As String
            Get
                Return ResourceManager.GetString("Development", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_Icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_Icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_Logo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_Logo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge für den Firmennamen.
        '''</summary>
        Friend ReadOnly Property DALNONOCompany() As String
            Get
                Return ResourceManager.GetString("DALNONOCompany", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Imagine_Model_Make_Meldator() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Imagine_Model_Make_Meldator", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Is Error ähnelt.
        '''</summary>
        Friend ReadOnly Property IsError() As String
            Get
                Return ResourceManager.GetString("IsError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property Meldator_L_Tuna_weiß() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Meldator_L_Tuna_weiß", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Sorry, your Microsoft email client does not write
        '''a message draft to send it to our support.
        ''' ähnelt.
        '''</summary>
        Friend ReadOnly Property Msg_NoEmailClient_0() As String
            Get
                Return ResourceManager.GetString("Msg_NoEmailClient_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die or this email client do not like outlook.
        '''Please send a request in an email client
        '''to our support.
        ''' ähnelt.
        '''</summary>
        Friend ReadOnly Property Msg_NoEmailClient_1() As String
            Get
                Return ResourceManager.GetString("Msg_NoEmailClient_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Your personal Information,
        '''Date and program version
        '''will be copied in your clipboard.
        ''' ähnelt.
        '''</summary>
        Friend ReadOnly Property Msg_NoEmailClient_2() As String
            Get
                Return ResourceManager.GetString("Msg_NoEmailClient_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die You must paste the clipboard information
        '''into the message body. ähnelt.
        '''</summary>
        Friend ReadOnly Property Msg_NoEmailClient_3() As String
            Get
                Return ResourceManager.GetString("Msg_NoEmailClient_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die "Number Of Parameters Does Not Comply With The Provision Of The Function" ähnelt.
        '''</summary>
        Friend ReadOnly Property NumberOfParametersDoesNotComplyWithTheProvisionOfTheFunction() As String
            Get
                Return ResourceManager.GetString("NumberOfParametersDoesNotComplyWithTheProvisionOfTheFunction", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Only SellaVia function objects can be compared/sorted. ähnelt.
        '''</summary>
        Friend ReadOnly Property OnlySellaViaFunctionObjectsCanBeComparedSorted() As String
            Get
                Return ResourceManager.GetString("OnlySellaViaFunctionObjectsCanBeComparedSorted", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Pos ähnelt.
        '''</summary>
        Friend ReadOnly Property Pos() As String
            Get
                Return ResourceManager.GetString("Pos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Priority for operators can not be less than 1 ähnelt.
        '''</summary>
        Friend ReadOnly Property PriorityForOperatorsCanNotBeLessThan1() As String
            Get
                Return ResourceManager.GetString("PriorityForOperatorsCanNotBeLessThan1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Project no. ähnelt.
        '''</summary>
        Friend ReadOnly Property ProNr() As String
            Get
                Return ResourceManager.GetString("ProNr", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Speichern ähnelt.
        '''</summary>
        Friend ReadOnly Property Save() As String
            Get
                Return ResourceManager.GetString("Save", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Save the changes ähnelt.
        '''</summary>
        Friend ReadOnly Property SaveChanges() As String
            Get
                Return ResourceManager.GetString("SaveChanges", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Several parameters clip but no function name. ähnelt.
        '''</summary>
        Friend ReadOnly Property SeveralParametersClipButNoFunctionName() As String
            Get
                Return ResourceManager.GetString("SeveralParametersClipButNoFunctionName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Side ähnelt.
        '''</summary>
        Friend ReadOnly Property Side() As String
            Get
                Return ResourceManager.GetString("Side", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die The function name was not found ähnelt.
        '''</summary>
        Friend ReadOnly Property TheFunctionNameWasNotFound() As String
            Get
                Return ResourceManager.GetString("TheFunctionNameWasNotFound", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Too many points to sign chop. ähnelt.
        '''</summary>
        Friend ReadOnly Property TooManyStapleToSign() As String
            Get
                Return ResourceManager.GetString("TooManyStapleToSign", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
