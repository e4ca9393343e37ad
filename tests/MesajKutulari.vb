''' <summary>
''' Runs a piece of the program while the message boxes it shows are read and closed, as a user
''' would read and close them.
''' </summary>
Public Class MesajKutulari
    Public ReadOnly Mesajlar As New List(Of String)
    Public Property Cevap As DialogResult = DialogResult.OK

    Public Sub Calistir(islem As Action)
        Dim zamanlayici As New Timer With {.Interval = 100}
        AddHandler zamanlayici.Tick, Sub()
                                         For Each form In Application.OpenForms.Cast(Of Form).ToList()
                                             If form.GetType().Name <> "MessageBoxForm" Then Continue For
                                             Dim alan = form.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                             Mesajlar.Add(CStr(alan?.GetValue(form)))
                                             form.DialogResult = Cevap
                                             form.Close()
                                         Next
                                     End Sub
        zamanlayici.Start()
        Try
            islem()
        Finally
            zamanlayici.Stop()
            zamanlayici.Dispose()
        End Try
    End Sub
End Class

Public Module Formlar
    ''' <summary>Runs islem while the first visible form of type T it opens is handled by isle, as a user would.</summary>
    Public Sub FormdaCalis(Of T As Form)(isle As Action(Of T), islem As Action)
        Dim zamanlayici As New Timer With {.Interval = 200}
        AddHandler zamanlayici.Tick, Sub()
                                         Dim form = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                                         If form Is Nothing Then Return
                                         zamanlayici.Stop()
                                         isle(form)
                                     End Sub
        zamanlayici.Start()
        Try
            islem()
        Finally
            zamanlayici.Stop()
            zamanlayici.Dispose()
        End Try
    End Sub
End Module
