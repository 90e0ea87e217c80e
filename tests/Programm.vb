Imports System.Threading

''' <summary>
''' Startet das Programm wie My.Application: alle Formulare leben auf einem UI-Thread, HOME zeigt
''' auf einen frischen Ordner, und offene Dialoge werden von Antworten bedient.
''' </summary>
Module Programm

    Private Traeger As Form
    Private ReadOnly Antworten As New List(Of Func(Of Form, Boolean))
    Public Meldungen As New List(Of String)

    Private UiThread As Thread

    ''' <summary>
    ''' My.Forms gehört zum Thread: nur innerhalb von Ausfuehren sind es die Formulare des Programms.
    ''' </summary>
    ReadOnly Property Forms As Kassenbuch_9.My.MyProject.MyForms
        Get
            If Thread.CurrentThread IsNot UiThread Then Throw New InvalidOperationException("Programm.Forms nur innerhalb von Programm.Ausfuehren")
            Return Kassenbuch_9.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Führt die Aktion auf dem UI-Thread aus und gibt ihren Fehler weiter.</summary>
    Sub Ausfuehren(ByVal aktion As Action)
        If Traeger Is Nothing Then
            Dim bereit As New ManualResetEvent(False)
            Dim t As New Thread(Sub()
                                    Traeger = New Form
                                    Dim h As IntPtr = Traeger.Handle
                                    Dim uhr As New Windows.Forms.Timer With {.Interval = 100}
                                    AddHandler uhr.Tick, AddressOf Beantworten
                                    uhr.Start()
                                    bereit.Set()
                                    Application.Run()
                                End Sub)
            UiThread = t
            t.IsBackground = True
            t.SetApartmentState(ApartmentState.STA)
            t.Start()
            bereit.WaitOne()
        End If
        Dim fehler As Exception = Nothing
        Traeger.Invoke(New Action(Sub()
                                      Try
                                          aktion()
                                      Catch ex As Exception
                                          fehler = ex
                                      End Try
                                  End Sub))
        If fehler IsNot Nothing Then Throw New InvalidOperationException(fehler.ToString(), fehler)
    End Sub

    ''' <summary>
    ''' Die Antwort wird einmal auf das erste sichtbare Formular angewandt, für das sie True gibt.
    ''' </summary>
    Sub Antwort(ByVal antwort As Func(Of Form, Boolean))
        SyncLock Antworten
            Antworten.Add(antwort)
        End SyncLock
    End Sub

    Sub Antwort(Of T As Form)(ByVal aktion As Action(Of T))
        Antwort(Function(f)
                    If Not TypeOf f Is T Then Return False
                    aktion(CType(f, T))
                    Return True
                End Function)
    End Sub

    ''' <summary>
    ''' Der Zeitgeber stößt nur an: die Antwort läuft außerhalb seines Ticks, damit ein Dialog, den
    ''' sie öffnet, wieder beantwortet werden kann.
    ''' </summary>
    Private Sub Beantworten(ByVal sender As Object, ByVal e As EventArgs)
        Traeger.BeginInvoke(New Action(AddressOf BeantwortenJetzt))
    End Sub

    ''' <summary>Meldungsfenster (MsgBox) werden mit ihrem Text gemerkt und mit OK geschlossen.</summary>
    Private Sub BeantwortenJetzt()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse f Is Traeger Then Continue For
            Dim offen As List(Of Func(Of Form, Boolean))
            SyncLock Antworten
                offen = Antworten.ToList()
            End SyncLock
            For Each a As Func(Of Form, Boolean) In offen
                Dim stelle As Integer
                SyncLock Antworten
                    stelle = Antworten.IndexOf(a)
                    If stelle < 0 Then Continue For
                    Antworten.RemoveAt(stelle)
                End SyncLock
                If a(f) Then Exit Sub
                SyncLock Antworten
                    Antworten.Insert(Math.Min(stelle, Antworten.Count), a)
                End SyncLock
            Next
            If f.GetType().Name = "MessageBoxForm" Then
                Meldungen.Add(String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)) & " " & f.Text)
                f.DialogResult = DialogResult.OK
                f.Close()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Ein Start wie My.Application: alle Standardinstanzen verworfen, bei neu ohne den Ordner
    ''' Cashbook (erster Start), dann Form1; der Lizenzdialog wird mit "Weiter" geschlossen.
    ''' </summary>
    Function Starten(Optional ByVal neu As Boolean = True, Optional ByVal pro As Boolean = False, Optional ByVal antwortenBehalten As Boolean = False, Optional ByVal kultur As String = Nothing) As String
        ' Mono liest HOME nur beim Prozessstart: der Testbefehl setzt es auf einen frischen Ordner.
        Dim home As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        If Not home.StartsWith(IO.Path.GetTempPath()) Then Throw New InvalidOperationException("HOME muss ein Ordner unter " & IO.Path.GetTempPath() & " sein")
        Ausfuehren(Sub()
                       Beenden()
                       If neu AndAlso IO.Directory.Exists(home & "/Cashbook") Then IO.Directory.Delete(home & "/Cashbook", True)
                       Meldungen.Clear()
                       SyncLock Antworten
                           If Not antwortenBehalten Then Antworten.Clear()
                       End SyncLock
                       mVar.Pro = pro
                       ' Gilt für diesen Aufruf: Tabellen, die jetzt entstehen, lesen Zahlen in dieser Kultur.
                       If kultur IsNot Nothing Then Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(kultur)
                       If Not pro Then Antwort(Of fAnmelden)(Sub(f) f.BT_OK.PerformClick())
                       Forms.Form1.Show()
                       ' Antworten für den Start, die nicht gebraucht wurden, verfallen.
                       SyncLock Antworten
                           Antworten.Clear()
                       End SyncLock
                   End Sub)
        Return home
    End Function

    ''' <summary>Verwirft alle Standardinstanzen der Formulare, wie ein Programmende.</summary>
    Sub Beenden()
        For Each p As Reflection.PropertyInfo In GetType(Kassenbuch_9.My.MyProject.MyForms).GetProperties()
            If p.CanWrite AndAlso GetType(Form).IsAssignableFrom(p.PropertyType) Then p.SetValue(Forms, Nothing)
        Next
    End Sub

    Sub Herunterfahren()
        If Traeger Is Nothing Then Exit Sub
        ' Ohne Warten: hängt nach einem Fehler noch ein Dialog, endet der Prozess trotzdem.
        Traeger.BeginInvoke(New Action(Sub()
                                           Beenden()
                                           Application.ExitThread()
                                       End Sub))
        UiThread.Join(10000)
    End Sub

End Module

''' <summary>
''' Am Ende aller Tests: die Formulare verwerfen und den UI-Thread beenden, damit der Prozess sauber
''' endet.
''' </summary>
<CollectionDefinition("Programm")>
Public Class ProgrammSammlung
    Implements ICollectionFixture(Of ProgrammEnde)
End Class

Public Class ProgrammEnde
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Programm.Herunterfahren()
    End Sub
End Class
