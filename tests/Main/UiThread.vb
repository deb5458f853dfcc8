Imports System.Collections.Concurrent
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' Runs the test steps on one STA thread, so frmMain, its child forms and its dialogs all live on
''' the thread that created them.
''' </summary>
Friend NotInheritable Class UiThread
    Private Shared ReadOnly _Queue As New BlockingCollection(Of Action)
    Private Shared ReadOnly _Thread As Thread = StartThread()

    Private Shared Function StartThread() As Thread
        Dim t As New Thread(Sub()
                                For Each a As Action In _Queue.GetConsumingEnumerable()
                                    a()
                                Next
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        Return t
    End Function

    Public Shared Sub Run(ByVal Action As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            _Queue.Add(Sub()
                           Try
                               Action()
                           Catch ex As Exception
                               failure = ExceptionDispatchInfo.Capture(ex)
                           Finally
                               done.Set()
                           End Try
                       End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub
End Class

''' <summary>
''' Answers the modal dialogs a menu job opens, in the order given, as the user would. An answer
''' handles the first open modal dialog it fits (it returns False for others, e.g. a print
''' progress window) and acts after the timer tick returns, so a step may open the next dialog.
''' A WinForms timer ticks inside the dialogs' own message loops.
''' </summary>
Friend Class DialogAnswerer
    Implements IDisposable

    Private WithEvents _Timer As New System.Windows.Forms.Timer With {.Interval = 100}
    Private ReadOnly _Answers As New Queue(Of Func(Of Form, Boolean))
    Private ReadOnly _Answered As New List(Of Form)

    Public Sub New(ParamArray Answers() As Func(Of Form, Boolean))
        For Each a In Answers
            _Answers.Enqueue(a)
        Next
        _Timer.Start()
    End Sub

    Public ReadOnly Property Remaining As Integer
        Get
            Return _Answers.Count
        End Get
    End Property

    Public ReadOnly Property AllAnswered As Boolean
        Get
            Return _Answers.Count = 0
        End Get
    End Property

    Private Sub _Timer_Tick(sender As Object, e As EventArgs) Handles _Timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If _Answers.Count > 0 AndAlso f.Modal AndAlso f.Visible AndAlso Not _Answered.Contains(f) AndAlso _Answers.Peek()(f) Then
                _Answered.Add(f)
                _Answers.Dequeue()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Types a file name into an open or save file dialog and presses its Open/Save button.
    ''' </summary>
    Public Shared Function FileName(ByVal Path As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim name As ComboBox = Controls(f).OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                   Dim ok As Button = Controls(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Save" OrElse b.Text = "Open")
                   If name Is Nothing OrElse ok Is Nothing Then Return False
                   name.Text = Path
                   f.BeginInvoke(New Action(AddressOf ok.PerformClick))
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Presses the button with this text (or name).
    ''' </summary>
    Public Shared Function Press(ByVal Text As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim b As Button = Controls(f).OfType(Of Button).FirstOrDefault(Function(x) x.Text.Replace("&", "") = Text OrElse x.Name = Text)
                   If b Is Nothing Then Return False
                   f.BeginInvoke(New Action(AddressOf b.PerformClick))
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Ticks the check box with this text (or name) and presses the button with the other text.
    ''' </summary>
    Public Shared Function CheckAndPress(ByVal CheckText As String, ByVal ButtonText As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim c As CheckBox = Controls(f).OfType(Of CheckBox).FirstOrDefault(Function(x) x.Text.Replace("&", "") = CheckText OrElse x.Name = CheckText)
                   If c Is Nothing Then Return False
                   c.Checked = True
                   Return Press(ButtonText)(f)
               End Function
    End Function

    ''' <summary>
    ''' Does the steps on a dialog of the program of this type.
    ''' </summary>
    Public Shared Function [On](Of T As Form)(ByVal Steps As Action(Of T)) As Func(Of Form, Boolean)
        Return Function(f)
                   If Not TypeOf f Is T Then Return False
                   f.BeginInvoke(New Action(Sub() Steps(CType(f, T))))
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Presses a button of the dialog (by name).
    ''' </summary>
    Public Shared Sub Click(ByVal Dialog As Form, ByVal Name As String)
        CType(Dialog.Controls.Find(Name, True)(0), Button).PerformClick()
    End Sub

    Public Shared Function Controls(ByVal Parent As Control) As IEnumerable(Of Control)
        Dim all As New List(Of Control)
        For Each c As Control In Parent.Controls
            all.Add(c)
            all.AddRange(Controls(c))
        Next
        Return all
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _Timer.Dispose()
    End Sub
End Class
