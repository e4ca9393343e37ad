' Keeps the control-server connection held in rc alive and shows its state in a status bar item.
' On each timer tick, it reconnects if the connection is down. RstConServisControlBaglan re-reads
' the ip and port from DepoSetting.ini unless uretimdencalistir is 1, in which case it uses the
' values already in those shared fields. The grid handler numbers rows from 1 and widens the
' indicator column to fit the number.
Imports RstConServisControl
Imports DevExpress.XtraTab
Imports DevExpress.XlFile
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports System.Xml.XPath
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid
Imports DevExpress.Utils.Menu
Imports System.Reflection


Partial Public Class DepoForm
    Inherits DevExpress.XtraBars.TabForm

    Private Sub rc_ConnectionOpen() Handles rc.ConnectionOpen
        BarStaticItem11.ImageOptions.Image = My.Resources.remote_connexion16
        BarStaticItem11.Caption = "Kontrol Server Bağlı"
    End Sub
    Private Sub rc_ConnectionClose() Handles rc.ConnectionClose
        BarStaticItem11.ImageOptions.Image = My.Resources.remote_connexionRed16
        BarStaticItem11.Caption = "Kontrol Server Bağlantı Yok"
    End Sub
    Private Sub rc_ConnectionError(ErrorStr As String) Handles rc.ConnectionError
    End Sub
    Private Sub conservertimer_Tick(sender As Object, e As EventArgs) Handles conservertimer.Tick
        System.Windows.Forms.Application.DoEvents()
        RstConServisControlBaglan()
    End Sub
    Public Sub RstConServisControlClose()
        rc.Close()
    End Sub
    Public Sub RstConServisControlBaglan()
        System.Windows.Forms.Application.DoEvents()
        ' Leaves early when already connected, so repeated ticks never open a second connection.
        If rc.GetConnection = True Then Exit Sub
        If uretimdencalistir <> 1 Then
            kontrolserverip = ReadINI("controlserver", "ip", Application.StartupPath + "\DepoSetting.ini")
            kontrolserverport = ReadINI("controlserver", "port", Application.StartupPath + "\DepoSetting.ini")
        End If

        ' An empty ip or port skips this attempt; the next tick reads the settings again.
        If kontrolserverip = "" Then Exit Sub
        If kontrolserverport = "" Then Exit Sub
        rc.Connection(kontrolserverip, kontrolserverport)
    End Sub
    Private Sub GridView1_CustomDrawRowIndicator(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowIndicatorCustomDrawEventArgs) Handles GridView1.CustomDrawRowIndicator

        ' An image index of -1 removes the indicator glyph so only the row number is drawn.
        e.Info.ImageIndex = -1

        If e.Info.IsRowIndicator Then
            ' Negative handles are not numbered.
            If e.RowHandle > -1 Then
                e.Info.DisplayText = (e.RowHandle + 1).ToString
                Dim textSize As SizeF = e.Graphics.MeasureString(e.Info.DisplayText, e.Appearance.Font)
                ' Adds 16 px of padding, so text measuring 21 px gives a width of 37.
                Dim _newWidth As Integer = Convert.ToInt32(textSize.Width) + 16
                ' BeginInvoke posts the width change to the message queue, so it runs after the
                ' current draw instead of during it.
                BeginInvoke(New MethodInvoker(Sub()
                                                  GridView1.IndicatorWidth = _newWidth
                                              End Sub))
            End If
        End If
    End Sub

End Class
