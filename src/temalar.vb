' Lets the user choose the application's DevExpress skin from a list and keeps that choice. On
' load, the list is filled with skin names and every item gets image 1. The item matching the
' current skin then gets image 0 and is selected. Double-click, Enter or the first button apply
' the selected skin, move the image 0 marker to it and save the name through temakaydet.
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors
Imports DevExpress.Skins
Public Class temalar

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        Me.Close()
    End Sub

    Private Sub temalar_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub temalar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        temayukle()
        imagessifirla()
        aktiftemabul()
    End Sub
    Sub temayukle()
        l1.Items.Clear()
        Dim skins As SkinContainerCollection = SkinManager.Default.Skins
        ' Starting at 2 leaves the first two skins of the collection out of the list.
        For i As Integer = 2 To skins.Count - 1
            l1.Items.Add(skins(i).SkinName, 1)
        Next
    End Sub
    Sub imagessifirla()
        Dim n As Integer
        For n = 0 To l1.ItemCount - 1
            l1.Items(n).ImageIndex = 1
        Next
    End Sub
    Sub aktiftemabul()
        ' If no listed name equals the active skin, nothing is selected and every item keeps image
        ' 1.
        For n As Integer = 0 To l1.ItemCount - 1
            If UserLookAndFeel.Default.SkinName = l1.Items(n).Value Then
                l1.Items(n).ImageIndex = 0
                l1.SelectedIndex = n
            End If
        Next
    End Sub

    Private Sub l1_DoubleClick(sender As Object, e As EventArgs) Handles l1.DoubleClick
        UserLookAndFeel.Default.SkinName = CStr(l1.SelectedValue)
        ' Resetting first keeps image 0 on exactly one item, the one just applied.
        imagessifirla()
        l1.Items(l1.SelectedIndex).ImageIndex = 0
        temakaydet()
    End Sub


    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        UserLookAndFeel.Default.SkinName = CStr(l1.SelectedValue)
        imagessifirla()
        l1.Items(l1.SelectedIndex).ImageIndex = 0
        temakaydet()
    End Sub

    Private Sub l1_KeyDown(sender As Object, e As KeyEventArgs) Handles l1.KeyDown
        If e.KeyCode = Keys.Enter Then
            UserLookAndFeel.Default.SkinName = CStr(l1.SelectedValue)
            imagessifirla()
            l1.Items(l1.SelectedIndex).ImageIndex = 0
            temakaydet()
        End If
    End Sub

    Private Sub l1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles l1.SelectedIndexChanged

    End Sub
    Sub temakaydet()
        ' Passes the selected skin name and the path of Tema.ini in the startup folder to
        ' WriteINI.
        WriteINI("Tema", "Tema", CStr(l1.SelectedValue), Application.StartupPath & "\Tema.ini")
    End Sub
End Class
